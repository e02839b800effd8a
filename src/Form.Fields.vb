' Holds the form's state (a selected piece, two offsets and a save mode) and its designer-made
' controls: six picture boxes, a button, a file dialog, a text box, a combo box and two labels.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' As a Byte, the selection can only hold 0 to 255.
    ''' </summary>
    Public Piece_Select As Byte

    Public ROM_Offset As Long
    Public Round_Offset As Long

    Public Save_Mode As String

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to each control's events, and assigning a new control
    ''' to the field moves those bindings to it.
    ''' </summary>
    Friend WithEvents Piece_86 As PictureBox
    Friend WithEvents Piece_85 As PictureBox
    Friend WithEvents Piece_84 As PictureBox
    Friend WithEvents Piece_83 As PictureBox
    Friend WithEvents Piece_82 As PictureBox
    Friend WithEvents Piece_81 As PictureBox
    Friend WithEvents Button_Clear As Button
    Friend WithEvents Open_File As OpenFileDialog
    Friend WithEvents Text_Data As TextBox
    Friend WithEvents Drop_Round As ComboBox
    Friend WithEvents Label_Offset As Label
    Friend WithEvents Label_Round As Label

End Class
