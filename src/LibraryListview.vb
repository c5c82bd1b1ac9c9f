Imports System.Windows.Forms

''' <summary>
''' A Windows Forms ListView subclass with no added members, so it behaves exactly like ListView.
''' </summary>
Public Class LibraryListview
    Inherits ListView

End Class
