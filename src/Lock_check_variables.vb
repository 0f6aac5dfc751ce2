''' <summary>
''' Shared constants, global state and native imports for talking to a hardware licence key through
''' a native library. Command codes, fixed code words, remote-update operation codes and error codes
''' are all declared here. KFUNC carries commands, KEYBD takes one argument, and GETLASTKEYERROR
''' reads the last error. The public fields are module-wide state, so any code in the program can
''' read or change them between calls.
''' </summary>
Module Lock_check_variables

    Public Const LocalMachine As Short = 0
    ''' <summary>
    ''' Command codes run from 1 to 18, then jump to 21. No constant is declared for 19 or 20.
    ''' </summary>
    Public Const TERMINATE As Short = -1
    Public Const KLCHECK As Short = 1
    Public Const READAUTH As Short = 2
    Public Const GETSerialNumber As Short = 3
    Public Const GETVARWORD As Short = 4
    Public Const WRITEAUTHCODE As Short = 5
    Public Const WRITEVARWORD As Short = 6
    Public Const DECREMENTMEM As Short = 7
    Public Const GETEXPDATE As Short = 8
    Public Const CKLEASEDATE As Short = 9
    Public Const SETEXPIREDATE As Short = 10
    Public Const SETMAXUSERS As Short = 11
    Public Const GETMAXUSERS As Short = 12
    Public Const REMOTEUPDUPT1 As Short = 13
    Public Const REMOTEUPDUPT2 As Short = 14
    Public Const REMOTEUPDUPT3 As Short = 15
    Public Const REMOTEUPDCPT1 As Short = 16
    Public Const REMOTEUPDCPT2 As Short = 17
    Public Const REMOTEUPDCPT3 As Short = 18
    Public Const DOREMOTEUPDATE As Short = 21

    Public Const BaseYear As Short = 1990

    ''' <summary>
    ''' Each trailing hex comment gives the same value as its decimal literal. For example, 29745 is
    ''' &amp;H7431.
    ''' </summary>
    Public Const ValidateCode1 As Short = -25207
    Public Const ValidateCode2 As Short = -16432
    Public Const ValidateCode3 As Short = 29745 ' &H7431

    Public Const ClientIDCode1 As Short = -5437
    Public Const ClientIDCode2 As Short = 23764 ' &H5CD4

    Public Const READCODE1 As Short = 5543
    Public Const READCODE2 As Short = -2393
    Public Const READCODE3 As Short = 7523 ' &H1D63

    Public Const WRITECODE1 As Short = 737 ' &H2E1
    Public Const WRITECODE2 As Short = 15964 ' &H3E5C
    Public Const WRITECODE3 As Short = -21584

    ''' <summary>
    ''' These operation codes reuse 0 through 8, so they overlap numerically with the command codes
    ''' above. A value's meaning therefore depends on which set it is compared against.
    ''' </summary>
    Public Const REMOTEADD As Short = 0
    Public Const REMOTEDATEEXTEND As Short = 1
    Public Const REMOTEOR As Short = 2
    Public Const REMOTEREPLACE As Short = 3
    Public Const REMOTEGETMEMORY As Short = 4
    Public Const REMOTESETUSERCOUNT As Short = 5
    Public Const REMOTEGETUSERCOUNT As Short = 6
    Public Const REMOTEGETDATE As Short = 7
    Public Const REMOTEINVALID As Short = 8

    ''' <summary>
    ''' These are declared Long (64-bit), while GETLASTKEYERROR returns Int32. VB widens the Int32
    ''' before comparing, so equality checks still work for these positive values.
    ''' </summary>
    Public Const KEY_ERROR_NOERROR As Long = 0

    Public Const KEY_ERROR_NOKEYLOK_ALSO As Long = 2
    Public Const KEY_ERROR_NO_SESSIONS As Long = 5


    ''' <summary>
    ''' In hex these run from &amp;H20000001 to &amp;H2000000A. The groups below start at
    ''' &amp;H20000010 and &amp;H20000101.
    ''' </summary>
    Public Const KEY_ERROR_NOKEYLOK As Long = 536870913
    Public Const KEY_ERROR_BADVERSION As Long = 536870914
    Public Const KEY_ERROR_BADFUNC As Long = 536870915
    Public Const KEY_ERROR_WRONGKEYLOK As Long = 536870916
    Public Const KEY_ERROR_NOREADAUTH As Long = 536870917
    Public Const KEY_ERROR_NOWRITEAUTH As Long = 536870918
    Public Const KEY_ERROR_INVALIDADDRESS As Long = 536870919
    Public Const KEY_ERROR_NOCOUNTSLEFT As Long = 536870920
    Public Const KEY_ERROR_WRITETIMEOUT As Long = 536870921
    Public Const KEY_ERROR_NOKEYTAG As Long = 536870922

    Public Const KEY_ERROR_LEASEOVER As Long = 536870928
    Public Const KEY_ERROR_SYSDATESETBK As Long = 536870929
    Public Const KEY_ERROR_NOLEASEDATE As Long = 536870930
    Public Const KEY_ERROR_LEASEDATEBAD As Long = 536870931
    Public Const KEY_ERROR_FSDATEBAD As Long = 536870932

    Public Const KEY_ERROR_NOAUTHORIZEFILE As Long = 536871169
    Public Const KEY_ERROR_CORRUPTAUTHORIZEFILE As Long = 536871170
    Public Const KEY_ERROR_WRONGDONGLE As Long = 536871171
    Public Const KEY_ERROR_WRONGRANDOMVALUE As Long = 536871172
    Public Const KEY_ERROR_WRONGFILEVERSION As Long = 536871173

    ''' <summary>
    ''' These four are Int32, the same width as the four arguments KFUNC accepts.
    ''' </summary>
    Public GCode1 As Int32
    Public GCode2 As Int32
    Public GCode3 As Int32
    Public GCode4 As Int32
    Public GAddress As Int16
    Public Port As Int16

    Public ReturnValue1 As Int32

    Public ReturnValue2 As Int32
    Public NoLock As Int32
    Public NamePr As Int32
    Public Expired As Int32
    Public s_number As String
    Public KEYLOKvers As Int32
    Public PrName As String
    Public NSerial As Int32
    Public NSerial2 As Int32


    Public Declare Function KFUNC Lib "KL2DLL32.DLL" Alias "_KFUNC@16" (ByVal Arg1 As Int32, ByVal Arg2 As Int32, ByVal Arg3 As Int32, ByVal Arg4 As Int32) As Int32

    Public Declare Function KEYBD Lib "KL2DLL32.DLL" Alias "_KEYBD@4" (ByVal Arg1 As Int32) As Short

    Public Declare Function GETLASTKEYERROR Lib "KL2DLL32.DLL" Alias "_GETLASTKEYERROR@0" () As Int32

End Module
