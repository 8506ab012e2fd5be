''' <summary>
''' Activation. The computer ID (CID) is made from this machine's name; a key fits one computer ID
''' and one offset. Nothing is activated until a key that fits is given (Form3), or one that fits
''' is found stored under "Password" at start (Form1_Load).
''' </summary>
Module mdlSerial
    Public AlreadyActivated As Boolean = False
    ''' <summary>
    ''' Picks the key family; RevealGoldenKey can show the keys of other offsets.
    ''' </summary>
    Public offset As Long = 1
    Public CID As String = ComputerID()

    ''' <summary>
    ''' Eight digits from this machine's name, the same on every start.
    ''' </summary>
    Function ComputerID() As String
        Dim n As Long = 0
        For Each c As Char In Environment.MachineName.ToUpper
            n = (n * 31 + AscW(c)) Mod 100000000
        Next
        Return Format(n, "00000000")
    End Function

    ''' <summary>
    ''' Turns a computer ID into the number that its key shows, for the current offset.
    ''' </summary>
    Function ChangeCID(ByVal ID As String) As Long
        Dim n As Long = 0
        For Each c As Char In Trim(ID)
            n = (n * (7 + offset) + AscW(c) * (13 + 2 * offset)) Mod 9999991
        Next
        Return n
    End Function

    Function FourDigitCode(ByVal n As Long) As String
        Return Format(n Mod 10000, "0000")
    End Function

    ''' <summary>
    ''' True only for the key of this computer's ID; an empty key never fits.
    ''' </summary>
    Function IsPasswordValid(ByVal Password As String) As Boolean
        If Trim(Password) = "" Then Return False
        Return Trim(Password) = FourDigitCode(ChangeCID(CID))
    End Function

    Sub OpenActivationGuide()
        MsgBox("To buy a key, send the Computer ID shown in this window to the seller (contacts below)." & vbCrLf & _
               "You will receive a key made for that ID: type it in the key box and press Activate." & vbCrLf & _
               "برای خرید رمز، شناسه این رایانه را برای فروشنده بفرستید و رمزی را که دریافت می کنید در کادر رمز وارد کنید.")
    End Sub
End Module
