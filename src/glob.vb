''' <summary>
''' Keeps application-wide state in public module fields, so any code in the project reads and
''' writes the one shared copy of each value for the life of the process.
''' </summary>
Module glob

    Public gscalex As Double


    Public gwidth As Long
    Public gleftpos As Integer
    Public gheight As Long

    Public ff As FormFreezer
    Public gapppos As String

    Public dbconn As System.Data.OleDb.OleDbConnection
    Public gdatapos As String

    Public argcount As Integer = 0
    Public mycriteria As String


    Public isdemo As Boolean = True
    Public gverno As String = "1.00.09"

    Public datarequired As Integer = 2

    Public valueback As String


    Public printpatientid As Long

    ''' <summary>
    ''' Declared with upper bound 8, so the array has nine slots, indices 0 through 8.
    ''' </summary>
    Public openforms(8) As Object
    Public formsopen As Integer = 0
    Public frontfrm As Object
    Public nicofrm As Object
    Public nicodepfrm As Object
    Public multi As Object
    Public trans As Object
    Public pdf As Object

    Public autoclose As Boolean = False

    Public gappinuse As Integer = 1

    Public printtype As Integer


    ''' <summary>
    ''' With no As clause, this field is typed Object and holds a boxed Integer 0 rather than a
    ''' strongly typed number.
    ''' </summary>
    Public updateflag = 0

    Public gdatefrom As DateTime
    Public gdateto As DateTime

    Public ggasid As Long
    Public gunit As String

    Public ggasids As String
    Public gunits As String

    ''' <summary>
    ''' Also lacks an As clause, so it is typed Object and starts as Nothing.
    ''' </summary>
    Public syncfrm
    Public gdoc As String = ""

    Public glanguageid As Integer = 0

    Public g_hcp As Boolean = True
    Public g_pi As Boolean = True
    Public g_diag As Boolean = True
    Public g_tr As Boolean = True
    Public g_gr As Boolean = True
    Public g_com As Boolean = True
End Module
