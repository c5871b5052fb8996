Option Explicit On

Module ModIF

    ''' <summary>
    ''' This has no initializer, so it is Nothing, not "", until set.
    ''' </summary>
    Public G_IF_FullPath As String

    Public G_IF_SILENTMODE As Integer = 1               '0:WithGuide  1:Silent ..app inner mode

    Public G_IF_TIMESPECIFIED As Integer = 0            '0:NOSPECIFIED  1: TIME 
    ''' <summary>
    ''' Defaults to False.
    ''' </summary>
    Public G_IF_TCP As Boolean

    Public G_IF_ConfirmAuto As Integer = 0      '0:Manual 1:Auto
    Public G_IF_LastMonthAutoRecv As Integer = 0    'X日まで
    Public G_IF_LastDayAutoRecv As Integer = 0              'X営業日
    Public G_IF_LastMonthUntilDayAutoRecv As Integer = 0        'X日のX営業日


    Public G_IF_MONTHLYMAIL As Integer = 0  'at stardtime send mail monthly

    Public G_IF_ECOREAD_SCREENTYPE As Integer = 1           '0[WITH] 1[Silent]...default Guide with screen 0.


    Public G_IF_ECOREAD_TYPE As Integer = 1     '0:in 1:out


    Public G_IF_YYYY As Integer = 0
    Public G_IF_MM As Integer = 0
    Public G_IF_DD As Integer = 0
    Public G_IF_CHNO As Integer = 0


    Public G_IF_Msg As String
    Public G_IF_Msg2 As String


    Public G_IF_SimpleRegScreen As Integer = 0
    Public G_IF_SimpleRegScreenRet As Integer = 0

    Public G_IF_SUBFORMRESULT As Integer = 0     'result of subform interface

    ''' <summary>EcoSurveiDataRead's read dialogs write their run's result here ([RESULT] RESULT, 0 = every requested day read).</summary>
    Public Const GC_AUTOECOREAD_RESULT_INIFILE As String = "AUTOECOREAD.INI"

    Public G_IF_RIREKIJobNo As Integer = 0                 'Current RIREKI job No. can check with MODULE DEMANDREAD
    ''' <summary>
    ''' Despite the GC_ prefix these are fields, not constants, so they can be reassigned. They hold
    ''' job numbers 1 to 4 for G_IF_RIREKIJobNo.
    ''' </summary>
    Public GC_IF_RIREKI_JOB1 As Integer = 1
    Public GC_IF_RIREKI_JOB2 As Integer = 2
    Public GC_IF_RIREKI_JOB3 As Integer = 3
    Public GC_IF_RIREKI_JOB4 As Integer = 4
    Public G_IF_ONDOKOKI_Flag As Integer = 0                 'Current Flow Ondokoki data
End Module
