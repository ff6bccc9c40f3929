' Stand-in for the bank's HelpDesk web service, a server that can't be had here: the one in-memory
' store that FundTransferClient and AuthenticationClient work on while the site runs, seeded with
' users and accounts from Seed.xml. OTP codes go out through an SMS stand-in: a line appended to
' the outbox file that web.config's SmsOutbox setting names.
Imports System.IO
Imports System.Web.Configuration
Imports System.Web.Hosting

Namespace MelleLio.WsHelpDesk.Proxy

    Friend Module HelpDeskStore

        Friend Const Pending As String = "Pending"
        Friend Const Confirmed As String = "Confirmed"
        Friend ReadOnly Data As DataSet = LoadSeed()
        Private ReadOnly mCodes As New Dictionary(Of String, String)
        Private ReadOnly mRandom As New Random()

        Private Function LoadSeed() As DataSet
            Dim objDs As New DataSet()
            Using objStream As Stream = GetType(HelpDeskStore).Assembly.GetManifestResourceStream("Seed.xml")
                objDs.ReadXml(objStream)
            End Using
            Dim objTable As DataTable = objDs.Tables.Add("Beneficiary")
            With objTable.Columns.Add("Id", GetType(Integer))
                .AutoIncrement = True
                .AutoIncrementSeed = 1
            End With
            objTable.Columns.Add("UserId", GetType(Integer))
            objTable.Columns.Add("IsInterBank", GetType(Boolean))
            objTable.Columns.Add("BenName", GetType(String))
            objTable.Columns.Add("BenAccNo", GetType(String))
            objTable.Columns.Add("RoutingNo", GetType(String))
            objTable.Columns.Add("Status", GetType(String))
            Return objDs
        End Function

        ''' <summary>
        ''' The rows of a table whose column holds the value; callers hold the lock on Data.
        ''' </summary>
        Friend Function Rows(ByVal TableName As String, ByVal ColumnName As String, ByVal Value As Object) As List(Of DataRow)
            Dim objRows As New List(Of DataRow)
            For Each objRow As DataRow In Data.Tables(TableName).Rows
                If CStr(objRow(ColumnName)) = CStr(Value) Then objRows.Add(objRow)
            Next
            Return objRows
        End Function

        ''' <summary>
        ''' A DataSet whose one table holds the rows of a table whose column holds the value and
        ''' that Keep keeps.
        ''' </summary>
        Friend Function Copy(ByVal TableName As String, ByVal ColumnName As String, ByVal Value As Object, ByVal Keep As Func(Of DataRow, Boolean)) As DataSet
            Dim objDs As New DataSet()
            SyncLock Data
                Dim objTable As DataTable = Data.Tables(TableName).Clone()
                objDs.Tables.Add(objTable)
                For Each objRow As DataRow In Rows(TableName, ColumnName, Value)
                    If Keep(objRow) Then objTable.ImportRow(objRow)
                Next
            End SyncLock
            Return objDs
        End Function

        Friend Function FindUser(ByVal ColumnName As String, ByVal Value As Object) As DataRow
            SyncLock Data
                Return Rows("User", ColumnName, Value).FirstOrDefault()
            End SyncLock
        End Function

        ''' <summary>
        ''' Makes a fresh six-digit code for the client and mode and sends it by SMS.
        ''' </summary>
        Friend Function SendCode(ByVal ClientId As String, ByVal Mode As Integer) As String
            If FindUser("ClientId", ClientId) Is Nothing Then Return "Client not found."
            SyncLock mCodes
                Dim mCode As String = mRandom.Next(0, 1000000).ToString("000000")
                mCodes(ClientId & "|" & Mode) = mCode
                File.AppendAllText(HostingEnvironment.MapPath(WebConfigurationManager.AppSettings("SmsOutbox")), ClientId & vbTab & Mode & vbTab & mCode & vbLf)
            End SyncLock
            Return "OTP has been sent to your registered mobile number."
        End Function

        ''' <summary>
        ''' True when the code is the last one sent for the client and mode; a code serves once.
        ''' </summary>
        Friend Function UseCode(ByVal ClientId As String, ByVal Code As String, ByVal Mode As Integer) As Boolean
            SyncLock mCodes
                Dim mSent As String = Nothing
                If Not mCodes.TryGetValue(ClientId & "|" & Mode, mSent) OrElse mSent <> Code Then Return False
                mCodes.Remove(ClientId & "|" & Mode)
                Return True
            End SyncLock
        End Function

    End Module

End Namespace
