''' <summary>
''' Supplies English interface text: Form_Text_English writes captions straight onto Form's menus
''' and controls and fills the four public strings, which stay Nothing until it runs, so it must be
''' called before any code reads them.
''' </summary>
Module text_English

    Public About_Title As String
    Public About_Text As String
    Public Save_Title As String
    Public Save_Text As String

    Public Sub Form_Text_English()

        'Form Menu Items
        Form.Text = "Sonic Eraser - Round Editor"
        Form.Menu_File.Text = "File"
        Form.Menu_Open_File.Text = "Open File"
        Form.Menu_Open_ROM.Text = "Open ROM"
        Form.Menu_Save.Text = "Save Data"
        Form.Menu_About.Text = "About"

        'Form Objects
        Form.Label_Sel_Piece.Text = "= Piece Selected"
        Form.Label_Pieces.Text = "Pieces:"
        Form.Label_Offset.Text = "Offset :"
        Form.Label_Round.Text = "Round # :"
        Form.Button_Clear.Text = "Clear Board"

        'Common Text
        About_Title = "Sonic Eraser - Round Editor"
        ' Two CR-LF pairs leave a blank line between the version line and the credit line.
        About_Text = "Version: V1.1" & vbCrLf & vbCrLf & "Created by ExampleAuthor"
        Save_Title = "Sonic Eraser - Round Editor"
        Save_Text = "The Round Data has been saved!"
    End Sub
End Module
