''' <summary>
''' The main program's part of Globals; the part shared with the licensing program is in
''' 001_RegisterMagicWaterMark\src\Globals.vb.
''' </summary>
Partial Module Globals
    Public Enum ColorUsage As Integer
        TextColor = 0
        TextCanvasColor = 1
        ImageCanvasColor = 2
        TextOutlineColor = 3
    End Enum

    ' Separators of the saved data, from the outermost to the innermost: control characters that
    ' neither typed text nor a font or colour string holds.
    Public Const FunctionBreak As String = ChrW(28)
    Public Const TableBreak As String = ChrW(29)
    Public Const LineBreak As String = ChrW(30)
    Public Const ItemBreak As String = ChrW(31)

    Public AppBusy As Boolean = False
    Public ClassBusy As Boolean = False
    Public SettingsBusyLevel As Integer = 0
    Public StepSettingsBusyLevel As Boolean = False
    Public CancelWMsave As Boolean = False
    Public ImagesToWaterMark As Integer = 0
    Public TextsToWaterMark As Integer = 0
    Public AverageOriginalColor As Color = Color.Gray
    Public ReadOnly MinimumImageSize As New Size(10, 10)
    ' The size that stands for "not clamped".
    Public ReadOnly MaximumImageSize As New Size(100000, 100000)
    Public Const SizePercentMinimum As Integer = 5
    Public Const TransparencyMinimum As Integer = 1

    Public arth As Arithmetic
    Public bmpFns As BMfunctions
    Public txtClr As TextColor

    Public Form1Size As Size
    Public Form1Location As Point

    ' One set of ColorDialog custom colours for each ColorUsage.
    Public arrayCustomColors As Integer()() = {New Integer() {}, New Integer() {}, New Integer() {}, New Integer() {}}

    Public Property LocalMachine As String
        Get
            Return sLocalMachine
        End Get
        Set(value As String)
            sLocalMachine = value
        End Set
    End Property
    Public Property CurrentUser As String
        Get
            Return sCurrentUser
        End Get
        Set(value As String)
            sCurrentUser = value
        End Set
    End Property

    ''' <summary>
    ''' Puts a chosen colour first among its use's custom colours (at most 16, no repeats), so the
    ''' next colour dialog for that use offers it.
    ''' </summary>
    Public Sub setNewColor(clr As Color, colorUse As ColorUsage)
        Dim iColor As Integer = ColorTranslator.ToOle(clr)
        Dim lstColors As New List(Of Integer) From {iColor}
        lstColors.AddRange(arrayCustomColors(colorUse).Where(Function(i) i <> iColor).Take(15))
        arrayCustomColors(colorUse) = lstColors.ToArray
    End Sub
End Module
