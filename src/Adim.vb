''' <summary>
''' The program's global data: flags, settings, the radio's buffers and the lists of contacts (E4),
''' receive groups (E5), digital channels (CH) and keys (E7).
''' </summary>
Module Adim
    Public Runcode As Boolean
    Public Runss As String
    Public Forminit As Boolean
    Public Working As Boolean
    Public Writemode As Boolean
    Public TVDebug As Boolean
    Public P As Integer
    Public LangCode As Integer
    Public ComportINI As String = "COM1"
    Public ID本机 As Integer
    Public RadioAliasLength As Integer = 16

    Public WW01(255) As Byte
    Public WW02(255) As Byte
    Public WW03(255) As Byte
    Public WWT1() As Byte
    Public PhotoBin() As Byte
    Public BootBmp(32767) As Byte

    ' Contacts: E4P(k - 1) is the slot of contact k; E4UU and E4UP hold contact numbers.
    Public E4num As Integer
    Public E4Namebuf(64) As String
    Public E4TY(64) As Integer
    Public E4P(64) As Integer
    Public E4UU(64) As Integer
    Public E4UP(64) As Integer

    ' Receive groups: E5P(1..E5num) is the slot (1 to 32) of each group; E5M(slot, m) its members.
    Public E5num As Integer
    Public E5Namebuf(32) As String
    Public E5P(33) As Integer
    Public E5z(32) As Integer
    Public E5M(32, 15) As Integer
    Public E5Mn(32) As Integer
    Public E5UU(64) As Integer
    Public E5UP(64) As Integer
    Public E5Mp(64) As Integer
    Public E5DGV As Integer
    Public E5DGM As Integer
    Public E5DGU As Integer

    ' Keys: row m of the key grid is slot E7P(m) = m + 1.
    Public E7num As Integer
    Public E7P(30) As Integer
    Public E7Namebuf(31) As String
    Public E7KTY(31) As Integer
    Public E7密钥List(31) As String
    Public E7ID(31) As Integer
    Public E7DGV As Integer

    ' Digital channels: CHDI(k) is the CH record of digital channel k; byte 50 holds its group.
    Public CH(16, 63) As Byte
    Public CHDn As Integer
    Public CHDI(16) As Integer
    Public DGV1RI As Integer
End Module
