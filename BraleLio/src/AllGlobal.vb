' Holds application-wide shared state as public module fields: UI focus and application settings,
' text and date range bounds, version numbers, currency and dossier ids, and a large set of path
' and configuration strings. Module members are reachable without qualification from anywhere in
' the project. Every mutable field is shared by all callers, so a write in one place is seen
' everywhere.
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Module AllGlobal

    Public controlToResetFocus As Control

    Public applicationType As String = "WINDOWS"

    Public DcmQid As Dcm_tqid

    ''' <summary>
    ''' Chr(32) is the space and Chr(255) the highest single-byte character code, giving a low and a
    ''' high bound for text values.
    ''' </summary>
    Public ReadOnly STARTSTRING As String = Chr(32)
    Public ReadOnly ENDSTRING As String = Chr(255)

    Public ReadOnly qVersion As Integer = 950
    Public ReadOnly qVersionBetaler As Integer = 950

    ' ///// nihil wordt de eerste
    Public jEUROPA As Integer = 1
    Public jEUR As Integer = 1
    Public jCUR As Integer = 1

    Public NihilDossierId As Integer = 1
    Public NihilDossierTag As String = "NIHIL"

    ''' <summary>
    ''' Each is one year inside the range DateTimePicker accepts, so either value can be shown in a
    ''' picker without leaving its range.
    ''' </summary>
    Public ReadOnly DateStartOn As Date = DateAdd(DateInterval.Year, 1, DateTimePicker.MinimumDateTime)
    Public ReadOnly DateEndOn As Date = DateAdd(DateInterval.Year, -1, DateTimePicker.MaximumDateTime)
    ''' <summary>
    ''' All path and setting strings start empty and nothing in this module assigns them, so reading
    ''' one before it is set gives an empty string.
    ''' </summary>
    Public PcName As String = ""
    Public CpuName As String = ""
    Public Drive As String = ""
    Public PathBas As String = ""
    Public PathTmp As String = ""
    Public PathLex As String = ""
    Public PathMat As String = ""
    Public PathQer As String = ""
    Public PathRep As String = ""
    Public PathImp As String = ""
    Public PathPgm As String = ""
    Public PathHot As String = ""
    Public PathDoc As String = ""
    Public PathHome As String = ""
    Public PathWebApp As String = ""
    Public XstartupHowFullname As String = ""

    Public CommonClinet As String = ""
    Public CommonDsknet As String = ""
    Public CommonDskdoc As String = ""
    Public CommonDeflex As String = ""
    Public CommonHome_Q As String = ""
    Public CommonOutlook As String = ""
    Public CommonUsname As String = ""
    Public CommonWrdlex As String = ""
    Public CommonWrdrun As String = ""
    Public CommonWrdver As String = ""
    Public CommonWrdwll As String = ""
    Public CommonXelrun As String = ""
    Public CommonExcelEncoding As String = ""

    Public LivingActive As String = ""
    Public LivingLewkid As String = ""
    Public LivingLewpub As String = ""
    Public LivingLexkid As String = ""
    Public LivingLexpub As String = ""
    Public LivingWrdlex As String = ""
    Public LivingWrdrun As String = ""
    Public LivingWrdver As String = ""
    Public LivingWrdwll As String = ""

End Module
