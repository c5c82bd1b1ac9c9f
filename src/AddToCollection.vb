' Dialog that lists every collection except the one whose id equals OmitCollectionId, and records
' the chosen collection's id when OK is clicked. The list is filled in the Load handler, so
' callers set OmitCollectionId before showing the dialog and read CollectionId afterwards; it
' stays -1 until OK is clicked.
Imports MyEbookLibrary.Business

Public Class AddToCollection

    ''' <summary>
    ''' Holds -1 until the OK handler copies in the selected collection's id.
    ''' </summary>
    Private pCollectionId As Integer = -1
    ''' <summary>
    ''' Compared against each fetched collection id during Load; a matching collection is left out
    ''' of the list.
    ''' </summary>
    Private pOmitCollectionId As Integer = -1

    Public ReadOnly Property CollectionId()
        Get
            Return pCollectionId
        End Get
    End Property

    Public Property OmitCollectionId() As Integer
        Get
            Return pOmitCollectionId
        End Get
        Set(ByVal Value As Integer)
            pOmitCollectionId = Value
        End Set
    End Property

    Private Sub AddToCollection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The list holds the Collection objects themselves and shows their Name, so the OK handler
        ' can read the id straight from the selected object.
        With Collections_Listbox
            .DisplayMember = "Name"
            .ValueMember = "PKCollectionId"
        End With

        Dim Collections As Collection() = Collection.FetchAll()
        If Not Collections Is Nothing Then
            For Each Coll As Collection In Collections
                If Coll.PKCollectionId <> pOmitCollectionId Then Collections_Listbox.Items.Add(Coll)
            Next
        End If

    End Sub

    Private Sub Collections_Listbox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Collections_Listbox.SelectedIndexChanged
        ' OK is enabled only while an item is selected, which keeps the cast in the OK handler
        ' from receiving Nothing.
        Ok_Button.Enabled = (Collections_Listbox.SelectedItem IsNot Nothing)
    End Sub

    Private Sub Ok_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ok_Button.Click
        pCollectionId = DirectCast(Collections_Listbox.SelectedItem, Collection).PKCollectionId
    End Sub

End Class
