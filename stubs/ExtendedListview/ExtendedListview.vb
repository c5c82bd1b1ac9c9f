' Stand-in for the ExtendedListview control library, which no package registry serves. Only the
' members My Ebook Library calls are here, each doing its work on System.Windows.Forms.ListView:
' alternating row colours, a highlight that stays while the list has no focus, a sort mark in the
' column header, and groups addressed by their index.

''' <summary>
''' A ListView whose row colours are laid out again at EndUpdate and Sort, when the colour options
''' change and when the focus or selection changes.
''' </summary>
Public Class ExtendedListview
    Inherits ListView

#Region " Declarations "

    Private pUseAlternateRowColors As Boolean = False
    Private pAlternateRowColor As Color = Color.WhiteSmoke
    Private pUsePermanentHighlight As Boolean = False
    Private pPermanentHighlightBackColor As Color = SystemColors.Highlight
    Private pPermanentHighlightForeColor As Color = SystemColors.HighlightText
    ''' <summary>
    ''' The own text colour of each cell that shows the permanent highlight, given back when it ends.
    ''' </summary>
    Private pHighlightedForeColors As New Hashtable
    Private pGroups As ExtendedListviewGroupCollection
    ''' <summary>
    ''' The header that carries the sort mark, and its text without the mark.
    ''' </summary>
    Private pSortColumn As ColumnHeader
    Private pSortColumnText As String

#End Region

    Public Sub New()
        MyBase.New()
        pGroups = New ExtendedListviewGroupCollection(Me)
    End Sub

#Region " Properties "

    Public Property UseAlternateRowColors() As Boolean
        Get
            Return pUseAlternateRowColors
        End Get
        Set(ByVal Value As Boolean)
            pUseAlternateRowColors = Value
            RefreshRowColors()
        End Set
    End Property

    Public Property AlternateRowColor() As Color
        Get
            Return pAlternateRowColor
        End Get
        Set(ByVal Value As Color)
            pAlternateRowColor = Value
            RefreshRowColors()
        End Set
    End Property

    Public Property UsePermanentHighlight() As Boolean
        Get
            Return pUsePermanentHighlight
        End Get
        Set(ByVal Value As Boolean)
            pUsePermanentHighlight = Value
            RefreshRowColors()
        End Set
    End Property

    Public Property PermanentHighlightBackColor() As Color
        Get
            Return pPermanentHighlightBackColor
        End Get
        Set(ByVal Value As Color)
            pPermanentHighlightBackColor = Value
        End Set
    End Property

    Public Property PermanentHighlightForeColor() As Color
        Get
            Return pPermanentHighlightForeColor
        End Get
        Set(ByVal Value As Color)
            pPermanentHighlightForeColor = Value
        End Set
    End Property

    Public Shadows ReadOnly Property Groups() As ExtendedListviewGroupCollection
        Get
            Return pGroups
        End Get
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' Also places each ExtendedListviewItem under the group its Group index names.
    ''' </summary>
    Public Shadows Sub EndUpdate()
        For Each Item As ListViewItem In Items
            If TypeOf Item Is ExtendedListviewItem Then
                Dim GroupIndex As Integer = DirectCast(Item, ExtendedListviewItem).Group
                If GroupIndex >= 0 AndAlso GroupIndex < pGroups.Count Then DirectCast(Item, ListViewItem).Group = pGroups(GroupIndex).ListViewGroup
            End If
        Next
        RefreshRowColors()
        MyBase.EndUpdate()
    End Sub

    Public Shadows Sub Sort()
        MyBase.Sort()
        RefreshRowColors()
    End Sub

    ''' <summary>
    ''' Marks the header of Column with an arrow for Order, removing the mark from any other column.
    ''' </summary>
    Public Sub DisplaySortIcon(ByVal Column As Integer, ByVal Order As SortOrder)
        ClearSortIcon()
        If Column < 0 OrElse Column >= Columns.Count OrElse Order = SortOrder.None Then Exit Sub
        pSortColumn = Columns(Column)
        pSortColumnText = pSortColumn.Text
        pSortColumn.Text = pSortColumnText & If(Order = SortOrder.Ascending, " ▲", " ▼")
    End Sub

    Public Sub ClearSortIcon()
        If pSortColumn IsNot Nothing Then pSortColumn.Text = pSortColumnText
        pSortColumn = Nothing
    End Sub

    ''' <summary>
    ''' Every other row of the details view takes AlternateRowColor while that option is on; selected
    ''' rows take the permanent highlight colours while the list has no focus.
    ''' </summary>
    Private Sub RefreshRowColors()
        Dim Highlight As Boolean = pUsePermanentHighlight AndAlso Not Focused
        MyBase.BeginUpdate()
        For Each Item As ListViewItem In Items
            Dim Back As Color = If(pUseAlternateRowColors AndAlso View = View.Details AndAlso Item.Index Mod 2 = 1, pAlternateRowColor, BackColor)
            Dim Fore As Color = ForeColor
            If Highlight AndAlso Item.Selected Then
                Back = pPermanentHighlightBackColor
                Fore = pPermanentHighlightForeColor
            End If
            Item.BackColor = Back
            For Each Subitem As ListViewItem.ListViewSubItem In Item.SubItems
                Subitem.BackColor = Back
                If Highlight AndAlso Item.Selected Then
                    If Not pHighlightedForeColors.ContainsKey(Subitem) Then pHighlightedForeColors.Add(Subitem, Subitem.ForeColor)
                    Subitem.ForeColor = Fore
                ElseIf pHighlightedForeColors.ContainsKey(Subitem) Then
                    Subitem.ForeColor = CType(pHighlightedForeColors(Subitem), Color)
                    pHighlightedForeColors.Remove(Subitem)
                End If
            Next
        Next
        MyBase.EndUpdate()
    End Sub

    ''' <summary>
    ''' A header the user cannot click raises no ColumnClick, as on Windows; Mono's ListView raises it
    ''' whatever the HeaderStyle.
    ''' </summary>
    Protected Overrides Sub OnColumnClick(ByVal e As ColumnClickEventArgs)
        If HeaderStyle <> ColumnHeaderStyle.Nonclickable Then MyBase.OnColumnClick(e)
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
        HideSelection = False
        MyBase.OnGotFocus(e)
        RefreshRowColors()
    End Sub

    ''' <summary>
    ''' The list's own selection colours are hidden while it has no focus, so the rows show the
    ''' permanent highlight colours instead.
    ''' </summary>
    Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
        If pUsePermanentHighlight Then HideSelection = True
        MyBase.OnLostFocus(e)
        RefreshRowColors()
    End Sub

    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
        MyBase.OnSelectedIndexChanged(e)
        If pUsePermanentHighlight AndAlso Not Focused Then RefreshRowColors()
    End Sub

#End Region

End Class

''' <summary>
''' A ListViewItem whose group is given as the index of an ExtendedListviewGroup in the list's
''' Groups; -1 for none.
''' </summary>
Public Class ExtendedListviewItem
    Inherits ListViewItem

    Private pGroup As Integer = -1

    Public Shadows Property Group() As Integer
        Get
            Return pGroup
        End Get
        Set(ByVal Value As Integer)
            pGroup = Value
        End Set
    End Property

End Class

Public Class ExtendedListviewGroup

    Private pListViewGroup As New ListViewGroup

    Public Property Text() As String
        Get
            Return pListViewGroup.Header
        End Get
        Set(ByVal Value As String)
            pListViewGroup.Header = Value
        End Set
    End Property

    Friend ReadOnly Property ListViewGroup() As ListViewGroup
        Get
            Return pListViewGroup
        End Get
    End Property

End Class

''' <summary>
''' The groups of an ExtendedListview, kept in step with the ListView's own groups.
''' </summary>
Public Class ExtendedListviewGroupCollection

    Private pOwner As ListView
    Private pItems As New ArrayList

    Friend Sub New(ByVal Owner As ListView)
        pOwner = Owner
    End Sub

    Public Function Add(ByVal Group As ExtendedListviewGroup) As Integer
        pOwner.Groups.Add(Group.ListViewGroup)
        Return pItems.Add(Group)
    End Function

    Public Sub Clear()
        pOwner.Groups.Clear()
        pItems.Clear()
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return pItems.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal Index As Integer) As ExtendedListviewGroup
        Get
            Return DirectCast(pItems(Index), ExtendedListviewGroup)
        End Get
    End Property

End Class
