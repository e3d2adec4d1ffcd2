' Form that shows a rich-text file under a caption, with the shared header and footer controls
' added after InitializeComponent. SetViewValues must be called before the form loads, because
' Load reads the stored file name. Load hides the footer's messages and bolds the first
' case-sensitive "Text" in the file.
Imports System.ComponentModel
Imports System.Data.oledb
Public Class frmViewInfo1

    Dim richFileName, richTitle As String
    Protected WithEvents header As HeaderControl = New HeaderControl()
    Protected WithEvents footer As FooterControl = New FooterControl()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.Controls.Add(header)
        Me.Controls.Add(footer)
    End Sub

    Public Sub SetViewValues(ByVal sFileName As String, ByVal sTitle As String)
        richFileName = sFileName
        richTitle = sTitle
        Me.Text = sTitle
    End Sub
    Private Sub frmViewInfo1_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

    End Sub

    Private Sub frmViewInfo1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

    End Sub

    Private Sub frmViewInfo1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        footer.EstimatorLoadMessage.Visible = False
        footer.EstimatorRatingMessage.Visible = False
        footer.GeneralMessage.Visible = False
        RichTextBox1.LoadFile(richFileName)

        RichTextBox1.Find("Text", RichTextBoxFinds.MatchCase)
        ' When Find has no match, this font goes to whatever the current selection is.
        RichTextBox1.SelectionFont = New Font("Verdana", 12, FontStyle.Bold)
    End Sub

    Dim CloseButtonClicked As Boolean = False

    Private Sub Button_Exit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Exit.Click
        ' The flag is set before Close so that the closing handlers can tell a button exit from
        ' other ways of closing.
        CloseButtonClicked = True
        Me.Close()
    End Sub
End Class
