' Drives a grid editor: nine palette buttons choose a piece image, and clicking any of 77 grid
' cells paints that image on the cell and calls code_Pieces.Select_The_Piece. That call takes no
' arguments, so state is handed over through shared variables. Palette clicks leave a zero-based
' image index in Piece_Select, and each cell click sets Piece_Number to its own number before the
' call. Cell numbers run from 1 to 87 but skip multiples of 8, and the clear routine sets the
' Hex_Pieces bytes at those skipped numbers to 255 directly. Loading the form applies the English
' texts, clears the grid, then sets default inputs.
Partial Public Class Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds 89 bytes, indices 0 to 88. In this file only the eleven indices 8, 16, ..., 88 are
    ''' written, each set to 255 by Button_Clear_Click. No cell handler here writes to it, and index
    ''' 0 is never touched here.
    ''' </summary>
    Public Hex_Pieces(88) As Byte

    ''' <summary>
    ''' Designer setup must run first so that every Piece_ and Sel_Piece_ control exists before
    ''' Form_Load starts calling their handlers.
    ''' </summary>
    Public Sub New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Order matters here. Texts are applied first. The clear routine then paints every cell with
    ''' image 0 and fills the gap bytes. Only after that are the two default inputs set. Startup
    ''' therefore matches the state after pressing the clear button, apart from those two defaults.
    ''' </summary>
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Call text_English.Form_Text_English()

        ' Load's sender and e are passed along only to fit the handler signature. Neither the
        ' clear routine nor the handlers it calls read them, so any values would do.
        Call Button_Clear_Click(sender, e)

        ' The clear routine never resets Text_Data, so this default is applied only at startup.
        ' Pressing the clear button later keeps whatever text has been entered.
        Text_Data.Text = "27030"

        ' Picks the first entry of Drop_Round. Like Text_Data, it is set only on load and is left
        ' alone by the clear button.
        Drop_Round.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Palette button N selects image index N - 1. Piece_Select is the only value the cell handlers
    ''' read to choose their image, so it stays in force until another palette button is clicked.
    ''' Example: clicking Sel_Piece_4 sets Piece_Select to 3, and every cell clicked afterwards
    ''' shows Pieces.Images(3).
    ''' </summary>
    Private Sub Sel_Piece_1_Click(sender As Object, e As EventArgs) Handles Sel_Piece_1.Click

        ' Sel_Piece previews the current choice. It and Piece_Select are set together so the
        ' preview always matches what the next cell click paints.
        Sel_Piece.Image = Pieces.Images(0)

        ' Zero-based, while the palette button names are one-based.
        Piece_Select = 0

    End Sub
    Private Sub Sel_Piece_2_Click(sender As Object, e As EventArgs) Handles Sel_Piece_2.Click

        Sel_Piece.Image = Pieces.Images(1)

        Piece_Select = 1

    End Sub
    Private Sub Sel_Piece_3_Click(sender As Object, e As EventArgs) Handles Sel_Piece_3.Click

        Sel_Piece.Image = Pieces.Images(2)

        Piece_Select = 2

    End Sub
    Private Sub Sel_Piece_4_Click(sender As Object, e As EventArgs) Handles Sel_Piece_4.Click

        Sel_Piece.Image = Pieces.Images(3)

        Piece_Select = 3

    End Sub
    Private Sub Sel_Piece_5_Click(sender As Object, e As EventArgs) Handles Sel_Piece_5.Click

        Sel_Piece.Image = Pieces.Images(4)

        Piece_Select = 4

    End Sub
    Private Sub Sel_Piece_6_Click(sender As Object, e As EventArgs) Handles Sel_Piece_6.Click

        Sel_Piece.Image = Pieces.Images(5)

        Piece_Select = 5

    End Sub
    Private Sub Sel_Piece_7_Click(sender As Object, e As EventArgs) Handles Sel_Piece_7.Click

        Sel_Piece.Image = Pieces.Images(6)

        Piece_Select = 6

    End Sub
    Private Sub Sel_Piece_8_Click(sender As Object, e As EventArgs) Handles Sel_Piece_8.Click

        Sel_Piece.Image = Pieces.Images(7)

        Piece_Select = 7

    End Sub
    ''' <summary>
    ''' Last palette entry, index 8, so Pieces must hold at least nine images for every palette
    ''' button to find its image.
    ''' </summary>
    Private Sub Sel_Piece_9_Click(sender As Object, e As EventArgs) Handles Sel_Piece_9.Click

        Sel_Piece.Image = Pieces.Images(8)

        Piece_Select = 8

    End Sub

#Region "Selekcja pól"
    ''' <summary>
    ''' Every cell handler follows the same three steps. The image comes from Piece_Select, so a
    ''' cell shows whichever palette piece was chosen last. Piece_Number is set before
    ''' Select_The_Piece because that call takes no arguments, so the shared number is how it learns
    ''' which cell was clicked. Swapping those two lines would hand it the previously clicked cell's
    ''' number.
    ''' </summary>
    Private Sub Piece_1_Click(sender As Object, e As EventArgs) Handles Piece_1.Click

        Piece_1.Image = Pieces.Images(Piece_Select)

        ' Piece_Number equals the number in the control's name, here 1. Cell numbers are
        ' one-based.
        Piece_Number = 1

        ' Runs on every cell click, whether it comes from the user or from Button_Clear_Click.
        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_2_Click(sender As Object, e As EventArgs) Handles Piece_2.Click

        Piece_2.Image = Pieces.Images(Piece_Select)

        Piece_Number = 2

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_3_Click(sender As Object, e As EventArgs) Handles Piece_3.Click

        Piece_3.Image = Pieces.Images(Piece_Select)

        Piece_Number = 3

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_4_Click(sender As Object, e As EventArgs) Handles Piece_4.Click

        Piece_4.Image = Pieces.Images(Piece_Select)

        Piece_Number = 4

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_5_Click(sender As Object, e As EventArgs) Handles Piece_5.Click

        Piece_5.Image = Pieces.Images(Piece_Select)

        Piece_Number = 5

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_6_Click(sender As Object, e As EventArgs) Handles Piece_6.Click

        Piece_6.Image = Pieces.Images(Piece_Select)

        Piece_Number = 6

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_7_Click(sender As Object, e As EventArgs) Handles Piece_7.Click

        Piece_7.Image = Pieces.Images(Piece_Select)

        Piece_Number = 7

        Call code_Pieces.Select_The_Piece()

    End Sub
    ''' <summary>
    ''' There is no handler for cell 8. Multiples of 8 are skipped throughout, so cells run 1-7,
    ''' 9-15, ..., 81-87, which gives 77 cells in all. For each skipped number, Button_Clear_Click
    ''' sets the matching Hex_Pieces byte to 255 instead.
    ''' </summary>
    Private Sub Piece_9_Click(sender As Object, e As EventArgs) Handles Piece_9.Click

        Piece_9.Image = Pieces.Images(Piece_Select)

        ' First number after a gap: 9 = 8 × 1 + 1. For every cell number n, n Mod 8 lies between 1
        ' and 7, so Piece_Number never holds a multiple of 8.
        Piece_Number = 9

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_10_Click(sender As Object, e As EventArgs) Handles Piece_10.Click

        Piece_10.Image = Pieces.Images(Piece_Select)

        Piece_Number = 10

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_11_Click(sender As Object, e As EventArgs) Handles Piece_11.Click

        Piece_11.Image = Pieces.Images(Piece_Select)

        Piece_Number = 11

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_12_Click(sender As Object, e As EventArgs) Handles Piece_12.Click

        Piece_12.Image = Pieces.Images(Piece_Select)

        Piece_Number = 12

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_13_Click(sender As Object, e As EventArgs) Handles Piece_13.Click

        Piece_13.Image = Pieces.Images(Piece_Select)

        Piece_Number = 13

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_14_Click(sender As Object, e As EventArgs) Handles Piece_14.Click

        Piece_14.Image = Pieces.Images(Piece_Select)

        Piece_Number = 14

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_15_Click(sender As Object, e As EventArgs) Handles Piece_15.Click

        Piece_15.Image = Pieces.Images(Piece_Select)

        Piece_Number = 15

        Call code_Pieces.Select_The_Piece()

    End Sub
    ''' <summary>
    ''' The next group starts after skipping 16. The same pattern repeats in steps of 8 up to the
    ''' final group, 81-87.
    ''' </summary>
    Private Sub Piece_17_Click(sender As Object, e As EventArgs) Handles Piece_17.Click

        Piece_17.Image = Pieces.Images(Piece_Select)

        Piece_Number = 17

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_18_Click(sender As Object, e As EventArgs) Handles Piece_18.Click

        Piece_18.Image = Pieces.Images(Piece_Select)

        Piece_Number = 18

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_19_Click(sender As Object, e As EventArgs) Handles Piece_19.Click

        Piece_19.Image = Pieces.Images(Piece_Select)

        Piece_Number = 19

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_20_Click(sender As Object, e As EventArgs) Handles Piece_20.Click

        Piece_20.Image = Pieces.Images(Piece_Select)

        Piece_Number = 20

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_21_Click(sender As Object, e As EventArgs) Handles Piece_21.Click

        Piece_21.Image = Pieces.Images(Piece_Select)

        Piece_Number = 21

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_22_Click(sender As Object, e As EventArgs) Handles Piece_22.Click

        Piece_22.Image = Pieces.Images(Piece_Select)

        Piece_Number = 22

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_23_Click(sender As Object, e As EventArgs) Handles Piece_23.Click

        Piece_23.Image = Pieces.Images(Piece_Select)

        Piece_Number = 23

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_25_Click(sender As Object, e As EventArgs) Handles Piece_25.Click

        Piece_25.Image = Pieces.Images(Piece_Select)

        Piece_Number = 25

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_26_Click(sender As Object, e As EventArgs) Handles Piece_26.Click

        Piece_26.Image = Pieces.Images(Piece_Select)

        Piece_Number = 26

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_27_Click(sender As Object, e As EventArgs) Handles Piece_27.Click

        Piece_27.Image = Pieces.Images(Piece_Select)

        Piece_Number = 27

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_28_Click(sender As Object, e As EventArgs) Handles Piece_28.Click

        Piece_28.Image = Pieces.Images(Piece_Select)

        Piece_Number = 28

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_29_Click(sender As Object, e As EventArgs) Handles Piece_29.Click

        Piece_29.Image = Pieces.Images(Piece_Select)

        Piece_Number = 29

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_30_Click(sender As Object, e As EventArgs) Handles Piece_30.Click

        Piece_30.Image = Pieces.Images(Piece_Select)

        Piece_Number = 30

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_31_Click(sender As Object, e As EventArgs) Handles Piece_31.Click

        Piece_31.Image = Pieces.Images(Piece_Select)
        Piece_Number = 31

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_33_Click(sender As Object, e As EventArgs) Handles Piece_33.Click

        Piece_33.Image = Pieces.Images(Piece_Select)

        Piece_Number = 33

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_34_Click(sender As Object, e As EventArgs) Handles Piece_34.Click

        Piece_34.Image = Pieces.Images(Piece_Select)

        Piece_Number = 34

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_35_Click(sender As Object, e As EventArgs) Handles Piece_35.Click

        Piece_35.Image = Pieces.Images(Piece_Select)

        Piece_Number = 35

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_36_Click(sender As Object, e As EventArgs) Handles Piece_36.Click

        Piece_36.Image = Pieces.Images(Piece_Select)

        Piece_Number = 36

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_37_Click(sender As Object, e As EventArgs) Handles Piece_37.Click

        Piece_37.Image = Pieces.Images(Piece_Select)

        Piece_Number = 37

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_38_Click(sender As Object, e As EventArgs) Handles Piece_38.Click

        Piece_38.Image = Pieces.Images(Piece_Select)

        Piece_Number = 38

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_39_Click(sender As Object, e As EventArgs) Handles Piece_39.Click

        Piece_39.Image = Pieces.Images(Piece_Select)

        Piece_Number = 39

        Call code_Pieces.Select_The_Piece()

    End Sub
    ''' <summary>
    ''' Cells 41 to 47 again leave out the multiple of 8 before them, 40. Button_Clear_Click writes
    ''' Hex_Pieces(40) instead.
    ''' </summary>
    Private Sub Piece_41_Click(sender As Object, e As EventArgs) Handles Piece_41.Click

        Piece_41.Image = Pieces.Images(Piece_Select)

        Piece_Number = 41

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_42_Click(sender As Object, e As EventArgs) Handles Piece_42.Click

        Piece_42.Image = Pieces.Images(Piece_Select)

        Piece_Number = 42

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_43_Click(sender As Object, e As EventArgs) Handles Piece_43.Click

        Piece_43.Image = Pieces.Images(Piece_Select)

        Piece_Number = 43

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_44_Click(sender As Object, e As EventArgs) Handles Piece_44.Click

        Piece_44.Image = Pieces.Images(Piece_Select)

        Piece_Number = 44

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_45_Click(sender As Object, e As EventArgs) Handles Piece_45.Click

        Piece_45.Image = Pieces.Images(Piece_Select)

        Piece_Number = 45

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_46_Click(sender As Object, e As EventArgs) Handles Piece_46.Click

        Piece_46.Image = Pieces.Images(Piece_Select)

        Piece_Number = 46

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_47_Click(sender As Object, e As EventArgs) Handles Piece_47.Click

        Piece_47.Image = Pieces.Images(Piece_Select)

        Piece_Number = 47

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_49_Click(sender As Object, e As EventArgs) Handles Piece_49.Click

        Piece_49.Image = Pieces.Images(Piece_Select)

        Piece_Number = 49

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_50_Click(sender As Object, e As EventArgs) Handles Piece_50.Click

        Piece_50.Image = Pieces.Images(Piece_Select)

        Piece_Number = 50

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_51_Click(sender As Object, e As EventArgs) Handles Piece_51.Click

        Piece_51.Image = Pieces.Images(Piece_Select)

        Piece_Number = 51

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_52_Click(sender As Object, e As EventArgs) Handles Piece_52.Click

        Piece_52.Image = Pieces.Images(Piece_Select)

        Piece_Number = 52

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_53_Click(sender As Object, e As EventArgs) Handles Piece_53.Click
        Piece_53.Image = Pieces.Images(Piece_Select)

        Piece_Number = 53

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_54_Click(sender As Object, e As EventArgs) Handles Piece_54.Click

        Piece_54.Image = Pieces.Images(Piece_Select)

        Piece_Number = 54

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_55_Click(sender As Object, e As EventArgs) Handles Piece_55.Click

        Piece_55.Image = Pieces.Images(Piece_Select)

        Piece_Number = 55

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_57_Click(sender As Object, e As EventArgs) Handles Piece_57.Click

        Piece_57.Image = Pieces.Images(Piece_Select)

        Piece_Number = 57

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_58_Click(sender As Object, e As EventArgs) Handles Piece_58.Click

        Piece_58.Image = Pieces.Images(Piece_Select)

        Piece_Number = 58

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_59_Click(sender As Object, e As EventArgs) Handles Piece_59.Click

        Piece_59.Image = Pieces.Images(Piece_Select)

        Piece_Number = 59

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_60_Click(sender As Object, e As EventArgs) Handles Piece_60.Click

        Piece_60.Image = Pieces.Images(Piece_Select)

        Piece_Number = 60

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_61_Click(sender As Object, e As EventArgs) Handles Piece_61.Click

        Piece_61.Image = Pieces.Images(Piece_Select)

        Piece_Number = 61

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_62_Click(sender As Object, e As EventArgs) Handles Piece_62.Click

        Piece_62.Image = Pieces.Images(Piece_Select)

        Piece_Number = 62

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_63_Click(sender As Object, e As EventArgs) Handles Piece_63.Click

        Piece_63.Image = Pieces.Images(Piece_Select)

        Piece_Number = 63

        Call code_Pieces.Select_The_Piece()

    End Sub
    ''' <summary>
    ''' Cells 65 to 71. The gap byte at 64 is set by Button_Clear_Click.
    ''' </summary>
    Private Sub Piece_65_Click(sender As Object, e As EventArgs) Handles Piece_65.Click

        Piece_65.Image = Pieces.Images(Piece_Select)

        Piece_Number = 65

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_66_Click(sender As Object, e As EventArgs) Handles Piece_66.Click

        Piece_66.Image = Pieces.Images(Piece_Select)

        Piece_Number = 66

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_67_Click(sender As Object, e As EventArgs) Handles Piece_67.Click

        Piece_67.Image = Pieces.Images(Piece_Select)

        Piece_Number = 67

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_68_Click(sender As Object, e As EventArgs) Handles Piece_68.Click

        Piece_68.Image = Pieces.Images(Piece_Select)

        Piece_Number = 68

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_69_Click(sender As Object, e As EventArgs) Handles Piece_69.Click

        Piece_69.Image = Pieces.Images(Piece_Select)

        Piece_Number = 69

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_70_Click(sender As Object, e As EventArgs) Handles Piece_70.Click

        Piece_70.Image = Pieces.Images(Piece_Select)

        Piece_Number = 70

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_71_Click(sender As Object, e As EventArgs) Handles Piece_71.Click

        Piece_71.Image = Pieces.Images(Piece_Select)

        Piece_Number = 71

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_73_Click(sender As Object, e As EventArgs) Handles Piece_73.Click

        Piece_73.Image = Pieces.Images(Piece_Select)

        Piece_Number = 73

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_74_Click(sender As Object, e As EventArgs) Handles Piece_74.Click

        Piece_74.Image = Pieces.Images(Piece_Select)

        Piece_Number = 74

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_75_Click(sender As Object, e As EventArgs) Handles Piece_75.Click

        Piece_75.Image = Pieces.Images(Piece_Select)

        Piece_Number = 75

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_76_Click(sender As Object, e As EventArgs) Handles Piece_76.Click

        Piece_76.Image = Pieces.Images(Piece_Select)

        Piece_Number = 76

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_77_Click(sender As Object, e As EventArgs) Handles Piece_77.Click

        Piece_77.Image = Pieces.Images(Piece_Select)

        Piece_Number = 77

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_78_Click(sender As Object, e As EventArgs) Handles Piece_78.Click

        Piece_78.Image = Pieces.Images(Piece_Select)

        Piece_Number = 78

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_79_Click(sender As Object, e As EventArgs) Handles Piece_79.Click

        Piece_79.Image = Pieces.Images(Piece_Select)

        Piece_Number = 79

        Call code_Pieces.Select_The_Piece()

    End Sub
    ''' <summary>
    ''' Final group, 81 to 87. There is no cell 88, and 88 is also the upper bound of Hex_Pieces.
    ''' </summary>
    Private Sub Piece_81_Click(sender As Object, e As EventArgs) Handles Piece_81.Click

        Piece_81.Image = Pieces.Images(Piece_Select)

        Piece_Number = 81

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_82_Click(sender As Object, e As EventArgs) Handles Piece_82.Click

        Piece_82.Image = Pieces.Images(Piece_Select)

        Piece_Number = 82

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_83_Click(sender As Object, e As EventArgs) Handles Piece_83.Click

        Piece_83.Image = Pieces.Images(Piece_Select)

        Piece_Number = 83

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_84_Click(sender As Object, e As EventArgs) Handles Piece_84.Click

        Piece_84.Image = Pieces.Images(Piece_Select)

        Piece_Number = 84

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_85_Click(sender As Object, e As EventArgs) Handles Piece_85.Click

        Piece_85.Image = Pieces.Images(Piece_Select)

        Piece_Number = 85

        Call code_Pieces.Select_The_Piece()

    End Sub
    Private Sub Piece_86_Click(sender As Object, e As EventArgs) Handles Piece_86.Click

        Piece_86.Image = Pieces.Images(Piece_Select)

        Piece_Number = 86

        Call code_Pieces.Select_The_Piece()

    End Sub
    ''' <summary>
    ''' Highest cell number, 87, one below the last Hex_Pieces index.
    ''' </summary>
    Private Sub Piece_87_Click(sender As Object, e As EventArgs) Handles Piece_87.Click

        Piece_87.Image = Pieces.Images(Piece_Select)

        Piece_Number = 87

        Call code_Pieces.Select_The_Piece()

    End Sub
#End Region

    ''' <summary>
    ''' Resets the grid by simulating a click on palette entry 1 and then on every cell in ascending
    ''' order. Each cell is repainted with image 0, and Select_The_Piece runs once per cell number,
    ''' 77 calls in all. In the same pass, 255 is written to Hex_Pieces at each of the eleven
    ''' numbers that have no cell.
    ''' </summary>
    Private Sub Button_Clear_Click(sender As Object, e As EventArgs) Handles Button_Clear.Click

        ' This must come first. It sets Piece_Select to 0 and the preview to image 0. Every cell
        ' call below paints from Piece_Select, so without this line the cells would be filled with
        ' whichever piece was chosen last.
        Call Sel_Piece_1_Click(sender, e)

        ' Each call behaves exactly like a user click on that cell, including the call into
        ' Select_The_Piece with the matching Piece_Number.
        Call Piece_1_Click(sender, e)
        Call Piece_2_Click(sender, e)
        Call Piece_3_Click(sender, e)
        Call Piece_4_Click(sender, e)
        Call Piece_5_Click(sender, e)
        Call Piece_6_Click(sender, e)
        Call Piece_7_Click(sender, e)
        ' Index 8 has no cell handler, so its byte is written directly; 255 is the largest Byte
        ' value. These writes sit between neighbouring cell calls, so the numbers are processed in
        ' ascending order: 1-7, 8, 9-15, 16, and so on.
        Hex_Pieces(8) = 255
        Call Piece_9_Click(sender, e)
        Call Piece_10_Click(sender, e)
        Call Piece_11_Click(sender, e)
        Call Piece_12_Click(sender, e)
        Call Piece_13_Click(sender, e)
        Call Piece_14_Click(sender, e)
        Call Piece_15_Click(sender, e)
        Hex_Pieces(16) = 255
        Call Piece_17_Click(sender, e)
        Call Piece_18_Click(sender, e)
        Call Piece_19_Click(sender, e)
        Call Piece_20_Click(sender, e)
        Call Piece_21_Click(sender, e)
        Call Piece_22_Click(sender, e)
        Call Piece_23_Click(sender, e)
        Hex_Pieces(24) = 255
        Call Piece_25_Click(sender, e)
        Call Piece_26_Click(sender, e)
        Call Piece_27_Click(sender, e)
        Call Piece_28_Click(sender, e)
        Call Piece_29_Click(sender, e)
        Call Piece_30_Click(sender, e)
        Call Piece_31_Click(sender, e)
        Hex_Pieces(32) = 255
        Call Piece_33_Click(sender, e)
        Call Piece_34_Click(sender, e)
        Call Piece_35_Click(sender, e)
        Call Piece_36_Click(sender, e)
        Call Piece_37_Click(sender, e)
        Call Piece_38_Click(sender, e)
        Call Piece_39_Click(sender, e)
        Hex_Pieces(40) = 255
        Call Piece_41_Click(sender, e)
        Call Piece_42_Click(sender, e)
        Call Piece_43_Click(sender, e)
        Call Piece_44_Click(sender, e)
        Call Piece_45_Click(sender, e)
        Call Piece_46_Click(sender, e)
        Call Piece_47_Click(sender, e)
        Hex_Pieces(48) = 255
        Call Piece_49_Click(sender, e)
        Call Piece_50_Click(sender, e)
        Call Piece_51_Click(sender, e)
        Call Piece_52_Click(sender, e)
        Call Piece_53_Click(sender, e)
        Call Piece_54_Click(sender, e)
        Call Piece_55_Click(sender, e)
        ' Gap byte at 56 = 8 × 7, written between cells 55 and 57.
        Hex_Pieces(56) = 255
        Call Piece_57_Click(sender, e)
        Call Piece_58_Click(sender, e)
        Call Piece_59_Click(sender, e)
        Call Piece_60_Click(sender, e)
        Call Piece_61_Click(sender, e)
        Call Piece_62_Click(sender, e)
        Call Piece_63_Click(sender, e)
        Hex_Pieces(64) = 255
        Call Piece_65_Click(sender, e)
        Call Piece_66_Click(sender, e)
        Call Piece_67_Click(sender, e)
        Call Piece_68_Click(sender, e)
        Call Piece_69_Click(sender, e)
        Call Piece_70_Click(sender, e)
        Call Piece_71_Click(sender, e)
        Hex_Pieces(72) = 255
        Call Piece_73_Click(sender, e)
        Call Piece_74_Click(sender, e)
        Call Piece_75_Click(sender, e)
        Call Piece_76_Click(sender, e)
        Call Piece_77_Click(sender, e)
        Call Piece_78_Click(sender, e)
        Call Piece_79_Click(sender, e)
        Hex_Pieces(80) = 255
        Call Piece_81_Click(sender, e)
        Call Piece_82_Click(sender, e)
        Call Piece_83_Click(sender, e)
        Call Piece_84_Click(sender, e)
        Call Piece_85_Click(sender, e)
        Call Piece_86_Click(sender, e)
        Call Piece_87_Click(sender, e)
        ' Last gap byte, and also the array's last index. After the clear, all eleven multiples of
        ' 8 from 8 to 88 hold 255, while index 0 is not written by this routine.
        Hex_Pieces(88) = 255

    End Sub

    ''' <summary>
    ''' Shows the about text and title taken from text_English in a modal message box. vbInformation
    ''' gives it the information icon and a single OK button, and the form waits until the box is
    ''' closed.
    ''' </summary>
    Private Sub Menu_About_Click(sender As Object, e As EventArgs) Handles Menu_About.Click

        MsgBox(text_English.About_Text, vbInformation, text_English.About_Title)

    End Sub

End Class
