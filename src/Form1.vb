Imports System.io
Imports System.Math
Imports System.Drawing


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    Friend WithEvents lbGTR As System.Windows.Forms.ListBox
    Friend WithEvents lbMIC As System.Windows.Forms.ListBox
    Friend WithEvents lbDUAL As System.Windows.Forms.ListBox
    Friend WithEvents lbLIB As System.Windows.Forms.ListBox
    Friend WithEvents btLoad As System.Windows.Forms.Button
    Friend WithEvents laGTR As System.Windows.Forms.Label
    Friend WithEvents laMIC As System.Windows.Forms.Label
    Friend WithEvents laLIB As System.Windows.Forms.Label
    Friend WithEvents laDUAL As System.Windows.Forms.Label
    Friend WithEvents laMAST As System.Windows.Forms.Label
    Friend WithEvents lbMAST As System.Windows.Forms.ListBox
    Friend WithEvents lbLINE As System.Windows.Forms.ListBox
    Friend WithEvents laSR As System.Windows.Forms.Label
    Friend WithEvents lbSR As System.Windows.Forms.ListBox
    Friend WithEvents laINSERT As System.Windows.Forms.Label
    Friend WithEvents laLINE As System.Windows.Forms.Label
    Friend WithEvents btTEST As System.Windows.Forms.Button
    Friend WithEvents btUP As System.Windows.Forms.Button
    Friend WithEvents btDOWN As System.Windows.Forms.Button
    Friend WithEvents labStatus As System.Windows.Forms.Label
    Friend WithEvents labSelected As System.Windows.Forms.Label
    Friend WithEvents laSR2 As System.Windows.Forms.Label
    Friend WithEvents btSave As System.Windows.Forms.Button
    Friend WithEvents labLIB As System.Windows.Forms.Label
    Friend WithEvents tbProject_name As System.Windows.Forms.TextBox
    Friend WithEvents lbProject_name As System.Windows.Forms.Label
    Friend WithEvents tbProject_filename As System.Windows.Forms.TextBox
    Friend WithEvents btBrowse As System.Windows.Forms.Button
    Friend WithEvents btLIBload As System.Windows.Forms.Button
    Friend WithEvents btLIBsave As System.Windows.Forms.Button
    Friend WithEvents btLIBdelete As System.Windows.Forms.Button
    Friend WithEvents cbAdvance As System.Windows.Forms.CheckBox
    Friend WithEvents cbInsert As System.Windows.Forms.CheckBox
    Friend WithEvents pbGTR As System.Windows.Forms.PictureBox
    Friend WithEvents pbMIC As System.Windows.Forms.PictureBox
    Friend WithEvents pbLINE As System.Windows.Forms.PictureBox
    Friend WithEvents pbMAST As System.Windows.Forms.PictureBox
    Friend WithEvents pbDUAL As System.Windows.Forms.PictureBox
    Friend WithEvents pbBLANK As System.Windows.Forms.PictureBox
    Friend WithEvents tbPatch_name As System.Windows.Forms.TextBox
    Friend WithEvents btLIBbrowse As System.Windows.Forms.Button

#Region " Windows Form Designer generated code "

    <STAThread()> Public Shared Sub Main()
        ' STAThread is required because Windows Forms and its common dialogs such as
        ' OpenFileDialog run on a single-threaded apartment.
        Application.Run(New Form1())
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only managed components are released when disposing is True; the base class Dispose runs
        ' either way.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

    '------------------------------------------------------------------------------
    '
    '       Release Identifiers
    '
    '------------------------------------------------------------------------------
    Private Const release_name As String = "Jalsalio Zoom PS-04 PatchO   "
    Private Const release_ver As String = "1.1 build 10"
    Private Const release_date As String = "21.2.2005"

    '------------------------------------------------------------------------------
    '
    '       Shared Variables
    '
    '------------------------------------------------------------------------------
    Private effTYPES As String() = {"GTR", "MIC", "LINE", "DUAL", "MAST", "SR"}
    Private effSEL_TYPE As String         'selected Effect Type (GTR,MIC,...)
    Private effSEL As Integer           'index of selected effect on list
    Private libSEL As Integer           'index of selected effect in library
    Private libSELECTED As Boolean    'flag to indicate that we selected it from library

    'project parameters
    Private Project_name                 'Project Name
    Private Project_FileName As String = "PRJECT00.INI"
    Private Library_FileName As String = "LIBRARY.PS04LIB"
    Private Project_Loaded As Boolean    'If project loaded from disk
    Private project_fileok As Boolean = False    'If project is valid file


    Private library_Loaded As Boolean = False


    '------------------------------------------------------------------------------
    '
    '	Edit Effect Shared Variables
    '
    '	effGTR(x, y) ... array with the GTR effects
    '	  x = effect number
    '	  y = parameter number
    '
    '------------------------------------------------------------------------------
    Private effGTR(59, 100) As Byte
    ''' <summary>
    ''' The bounds are inclusive upper indices, so effMIC holds 30 effects of 101 bytes each
    ''' (indices 0 to 100).
    ''' </summary>
    Private effMIC(29, 100) As Byte
    Private effLINE(29, 100) As Byte
    Private effDUAL(29, 100) As Byte
    Private effMAST(19, 100) As Byte
    ''' <summary>
    ''' SR effects are 25 bytes wide (0 to 24), unlike the 101-byte rows of the other categories.
    ''' </summary>
    Private effSR(39, 24) As Byte

    ''' <summary>
    ''' Each comment array has the same upper bound as the first dimension of its effect array, one
    ''' comment per effect slot.
    ''' </summary>
    Private effGTRCOMM(59) As String
    Private effMICCOMM(29) As String
    Private effLINECOMM(29) As String
    Private effDUALCOMM(29) As String
    Private effMASTCOMM(19) As String
    Private effSRCOMM(39) As String


    '------------------------------------------------------------------------------
    '
    '	Library Shared Variables
    '
    '	libGTR(x, y) ... array with the GTR effects
    '	  x = effect number
    '	  y = parameter number
    '
    '------------------------------------------------------------------------------
    Private libGTR(999, 100) As Byte
    Private libMIC(999, 100) As Byte
    Private libLINE(999, 100) As Byte
    Private libDUAL(999, 100) As Byte
    Private libMAST(999, 100) As Byte
    ''' <summary>
    ''' libSR keeps the 25-byte width of effSR and the other library arrays keep the 101-byte width
    ''' of their effect arrays, so rows can be copied index for index.
    ''' </summary>
    Private libSR(999, 24) As Byte

    ''' <summary>
    ''' The first dimension 0 to 5 matches the six entries of effTYPES.
    ''' </summary>
    Private libCOMM(5, 999) As String

    Private libGTRnr As Integer = 1
    Private libMICnr As Integer = 1
    Private libLINEnr As Integer = 1
    Private libDUALnr As Integer = 1
    Private libMASTnr As Integer = 1
    Private libSRnr As Integer = 1


    '------------------------------------------------------------------------------
    '
    '	Project Data
    '
    '
    '------------------------------------------------------------------------------
    Private project(project_filesize) As Byte
    Private Const project_header As String = "ZOOM PS-04 PROJECT DATA VER0001"
    'project file size 20480
    Private Const project_filesize As Integer = 20480


    '------------------------------------------------------------------------------
    '
    '	Library Data
    '
    '
    '------------------------------------------------------------------------------
    'library_size is the size of one block of library data
    Private Const lib_size As Integer = 999
    ''' <summary>
    ''' These counts equal the upper bounds of the effect arrays, so a loop from 0 to nGTR covers
    ''' all 60 GTR slots.
    ''' </summary>
    Private Const nGTR As Integer = 59
    Private Const nMIC As Integer = 29
    Private Const nLINE As Integer = 29
    Private Const nDUAL As Integer = 29
    Private Const nMAST As Integer = 19
    Private Const nSR As Integer = 39

    ''' <summary>
    ''' These are form-level scratch values, so any method that uses them overwrites what another
    ''' method left there.
    ''' </summary>
    Private n As Integer
    Private byt As Integer
    Private stString As String
    Private stString1 As String

    Private eff As Integer
    Private offset As Integer

    Private timed As Boolean    '-- This is for debugging only... Time Play




    '==============================================================================
    '
    '             PROJECT CONSTANTS
    '
    'Offset constants for project file
    '
    '==============================================================================

    'OFFSET = 0
    'VAL = project(i) * 16 + project(i + 1)

    Private Const of_Project_protected = 48 'OFFSET = 0 - value 0-255

    Private Const of_Int_Mic_Gain = 64 '=INT_Mic Gain, value 0-10

    'Effect chain
    Private Const of_effINS_current_nr = 80 ' =Effect chain nr - 1 byte
    ''' <summary>
    ''' The 100 one-byte entries fill offsets 105 to 204, ending just before of_effSR_current.
    ''' </summary>
    Private Const of_effINS_current = 105 ' =Effect chain - start of array 100 entries 1 byte ea.

    'SR list
    Private Const of_effSR_current = 205 '=current SR nr 0-38 byte
    '-------------------------------------------------

    '=GTR GR30 ... SR - byte array 101 bytes
    '=Effect disabled = 1 byte - value 0 or 1
    'then entries
    'int param nr - 1 byte - value 0-100
    'int param value - 1 byte - value 0-10




End Class
