Partial Class Form
    Inherits System.Windows.Forms.Form

    Friend WithEvents Menu_Strip As MenuStrip
    Friend WithEvents Menu_File As ToolStripMenuItem
    Friend WithEvents Menu_Open_File As ToolStripMenuItem
    Friend WithEvents Menu_Open_ROM As ToolStripMenuItem
    Friend WithEvents Menu_Save As ToolStripMenuItem
    Friend WithEvents Menu_About As ToolStripMenuItem
    Friend WithEvents Field As PictureBox
    Friend WithEvents Sel_Piece As PictureBox
    Friend WithEvents Label_Sel_Piece As Label
    Friend WithEvents Label_Pieces As Label
    Friend WithEvents Sel_Piece_1 As PictureBox
    Friend WithEvents Sel_Piece_2 As PictureBox
    Friend WithEvents Sel_Piece_3 As PictureBox
    Friend WithEvents Sel_Piece_4 As PictureBox
    Friend WithEvents Sel_Piece_5 As PictureBox
    Friend WithEvents Sel_Piece_6 As PictureBox
    Friend WithEvents Sel_Piece_7 As PictureBox
    Friend WithEvents Sel_Piece_8 As PictureBox
    Friend WithEvents Nope_1 As PictureBox
    Friend WithEvents Nope_2 As PictureBox
    Friend WithEvents Nope_3 As PictureBox
    Friend WithEvents Nope_4 As PictureBox
    Friend WithEvents Nope_5 As PictureBox
    Friend WithEvents Nope_6 As PictureBox
    Friend WithEvents Nope_7 As PictureBox
    Friend WithEvents Nope_12 As PictureBox
    Friend WithEvents Nope_13 As PictureBox
    Friend WithEvents Nope_11 As PictureBox
    Friend WithEvents Nope_10 As PictureBox
    Friend WithEvents Nope_9 As PictureBox
    Friend WithEvents Nope_14 As PictureBox
    Friend WithEvents Nope_15 As PictureBox
    Friend WithEvents Pieces As ImageList
    Friend WithEvents Sel_Piece_9 As PictureBox
    Friend WithEvents Piece_1 As PictureBox
    Friend WithEvents Piece_2 As PictureBox
    Friend WithEvents Piece_3 As PictureBox
    Friend WithEvents Piece_4 As PictureBox
    Friend WithEvents Piece_5 As PictureBox
    Friend WithEvents Piece_6 As PictureBox
    Friend WithEvents Piece_7 As PictureBox
    Friend WithEvents Piece_9 As PictureBox
    Friend WithEvents Piece_10 As PictureBox
    Friend WithEvents Piece_11 As PictureBox
    Friend WithEvents Piece_12 As PictureBox
    Friend WithEvents Piece_13 As PictureBox
    Friend WithEvents Piece_14 As PictureBox
    Friend WithEvents Piece_15 As PictureBox
    Friend WithEvents Piece_23 As PictureBox
    Friend WithEvents Piece_22 As PictureBox
    Friend WithEvents Piece_21 As PictureBox
    Friend WithEvents Piece_20 As PictureBox
    Friend WithEvents Piece_19 As PictureBox
    Friend WithEvents Piece_18 As PictureBox
    Friend WithEvents Piece_17 As PictureBox
    Friend WithEvents Piece_31 As PictureBox

    ''' <summary>
    ''' Builds the window. The piece art is missing, so each image in Pieces is a blank placeholder
    ''' tile: image 0 empty, images 1 to 8 each one plain colour. Texts are set by text_English.
    ''' </summary>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Pieces = New ImageList(components) With {.ImageSize = New Size(32, 32), .ColorDepth = ColorDepth.Depth32Bit}
        For Each Colour In {Color.Transparent, Color.Red, Color.Orange, Color.Yellow, Color.Green, Color.Cyan, Color.Blue, Color.Purple, Color.Gray}
            Dim Placeholder As New Bitmap(32, 32)
            Using Painter = Graphics.FromImage(Placeholder) : Painter.Clear(Colour) : End Using
            Pieces.Images.Add(Placeholder)
        Next

        Menu_Open_File = New ToolStripMenuItem : Menu_Open_ROM = New ToolStripMenuItem : Menu_Save = New ToolStripMenuItem With {.Enabled = False}
        Menu_File = New ToolStripMenuItem : Menu_File.DropDownItems.AddRange({Menu_Open_File, Menu_Open_ROM, Menu_Save})
        Menu_About = New ToolStripMenuItem
        Menu_Strip = New MenuStrip : Menu_Strip.Items.AddRange({Menu_File, Menu_About}) : Controls.Add(Menu_Strip) : MainMenuStrip = Menu_Strip

        Label_Pieces = New Label With {.Location = New Point(12, 32), .AutoSize = True} : Controls.Add(Label_Pieces)
        Sel_Piece_1 = Tile(12, 50) : Sel_Piece_1.Image = Pieces.Images(0)
        Sel_Piece_2 = Tile(48, 50) : Sel_Piece_2.Image = Pieces.Images(1)
        Sel_Piece_3 = Tile(84, 50) : Sel_Piece_3.Image = Pieces.Images(2)
        Sel_Piece_4 = Tile(120, 50) : Sel_Piece_4.Image = Pieces.Images(3)
        Sel_Piece_5 = Tile(156, 50) : Sel_Piece_5.Image = Pieces.Images(4)
        Sel_Piece_6 = Tile(192, 50) : Sel_Piece_6.Image = Pieces.Images(5)
        Sel_Piece_7 = Tile(228, 50) : Sel_Piece_7.Image = Pieces.Images(6)
        Sel_Piece_8 = Tile(264, 50) : Sel_Piece_8.Image = Pieces.Images(7)
        Sel_Piece_9 = Tile(300, 50) : Sel_Piece_9.Image = Pieces.Images(8)
        Sel_Piece = Tile(12, 92)
        Label_Sel_Piece = New Label With {.Location = New Point(50, 102), .AutoSize = True} : Controls.Add(Label_Sel_Piece)

        Piece_1 = Tile(12, 134)
        Piece_2 = Tile(46, 134)
        Piece_3 = Tile(80, 134)
        Piece_4 = Tile(114, 134)
        Piece_5 = Tile(148, 134)
        Piece_6 = Tile(182, 134)
        Piece_7 = Tile(216, 134)
        Piece_9 = Tile(12, 168)
        Piece_10 = Tile(46, 168)
        Piece_11 = Tile(80, 168)
        Piece_12 = Tile(114, 168)
        Piece_13 = Tile(148, 168)
        Piece_14 = Tile(182, 168)
        Piece_15 = Tile(216, 168)
        Piece_17 = Tile(12, 202)
        Piece_18 = Tile(46, 202)
        Piece_19 = Tile(80, 202)
        Piece_20 = Tile(114, 202)
        Piece_21 = Tile(148, 202)
        Piece_22 = Tile(182, 202)
        Piece_23 = Tile(216, 202)
        Piece_25 = Tile(12, 236)
        Piece_26 = Tile(46, 236)
        Piece_27 = Tile(80, 236)
        Piece_28 = Tile(114, 236)
        Piece_29 = Tile(148, 236)
        Piece_30 = Tile(182, 236)
        Piece_31 = Tile(216, 236)
        Piece_33 = Tile(12, 270)
        Piece_34 = Tile(46, 270)
        Piece_35 = Tile(80, 270)
        Piece_36 = Tile(114, 270)
        Piece_37 = Tile(148, 270)
        Piece_38 = Tile(182, 270)
        Piece_39 = Tile(216, 270)
        Piece_41 = Tile(12, 304)
        Piece_42 = Tile(46, 304)
        Piece_43 = Tile(80, 304)
        Piece_44 = Tile(114, 304)
        Piece_45 = Tile(148, 304)
        Piece_46 = Tile(182, 304)
        Piece_47 = Tile(216, 304)
        Piece_49 = Tile(12, 338)
        Piece_50 = Tile(46, 338)
        Piece_51 = Tile(80, 338)
        Piece_52 = Tile(114, 338)
        Piece_53 = Tile(148, 338)
        Piece_54 = Tile(182, 338)
        Piece_55 = Tile(216, 338)
        Piece_57 = Tile(12, 372)
        Piece_58 = Tile(46, 372)
        Piece_59 = Tile(80, 372)
        Piece_60 = Tile(114, 372)
        Piece_61 = Tile(148, 372)
        Piece_62 = Tile(182, 372)
        Piece_63 = Tile(216, 372)
        Piece_65 = Tile(12, 406)
        Piece_66 = Tile(46, 406)
        Piece_67 = Tile(80, 406)
        Piece_68 = Tile(114, 406)
        Piece_69 = Tile(148, 406)
        Piece_70 = Tile(182, 406)
        Piece_71 = Tile(216, 406)
        Piece_73 = Tile(12, 440)
        Piece_74 = Tile(46, 440)
        Piece_75 = Tile(80, 440)
        Piece_76 = Tile(114, 440)
        Piece_77 = Tile(148, 440)
        Piece_78 = Tile(182, 440)
        Piece_79 = Tile(216, 440)
        Piece_81 = Tile(12, 474)
        Piece_82 = Tile(46, 474)
        Piece_83 = Tile(80, 474)
        Piece_84 = Tile(114, 474)
        Piece_85 = Tile(148, 474)
        Piece_86 = Tile(182, 474)
        Piece_87 = Tile(216, 474)

        Label_Offset = New Label With {.Location = New Point(270, 134), .AutoSize = True} : Controls.Add(Label_Offset)
        Text_Data = New TextBox With {.Location = New Point(270, 152), .Width = 100} : Controls.Add(Text_Data)
        Label_Round = New Label With {.Location = New Point(270, 184), .AutoSize = True} : Controls.Add(Label_Round)
        Drop_Round = New ComboBox With {.Location = New Point(270, 202), .Width = 100} : Controls.Add(Drop_Round)
        For Round = 0 To 99 : Drop_Round.Items.Add(CStr(Round)) : Next
        Button_Clear = New Button With {.Location = New Point(270, 240), .Size = New Size(100, 28)} : Controls.Add(Button_Clear)
        Open_File = New OpenFileDialog
        ClientSize = New Size(384, 520)
    End Sub

    ''' <summary>
    ''' A 32 x 32 picture box at the given place on the form, for a palette piece or a board cell.
    ''' </summary>
    Private Function Tile(Left As Integer, Top As Integer) As PictureBox
        Tile = New PictureBox With {.Location = New Point(Left, Top), .Size = New Size(32, 32), .BorderStyle = BorderStyle.FixedSingle}
        Controls.Add(Tile)
    End Function
End Class
