Imports System.Xml
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Byte
Imports System.IO
Imports System.Security.Cryptography
Imports System.Xml.XPath

Module DB
    'Database Parameters from Configuration page 
    Public strDBtype As String
    Public strSQLsrv As String
    Public strSQLdb As String
    Public strSQLun As String
    Public strSQLpwd As String
    Public strSQLsec As String
    Public strORAhost As String
    Public strORAport As String
    Public strORAsid As String
    Public strORAun As String
    Public strORApwd As String
    Public strMySQLIP As String
    Public strMySQLdb As String
    Public strMySQLun As String
    Public strMySQLpwd As String
    Public strODBCdsn As String
    Public strODBCun As String
    Public strODBCpwd As String
    Public strOleDBtns As String
    Public strOleDBun As String
    Public strOleDBpwd As String
    Public strAccessPath As String
    Public strAccessPwd As String
    Public strONLINEun As String
    Public strONLINEpwd As String
    Public strProxyIP As String
    Public strProxyPort As String
    Public strProxyUN As String
    Public strProxyPSW As String
    Public strCheckProxy As String
    Public strUserCredentials As String

    'Parameters Files
    Public strSysFilePath As String = System.Windows.Forms.Application.StartupPath & "\SysFile.xml"
    Public strDBparam = System.Windows.Forms.Application.StartupPath.ToString & "\Files\DBType.xml"
    Public strErrFilePathhistory As String = System.Windows.Forms.Application.StartupPath & "\ErrdeliveryCheckerFile.tellera"
    Public strDomainDelivery As String = My.Settings.TELLERA_NET_ValsanorefUpdate_ValsanoService
    Public strHttp As String = System.Windows.Forms.Application.StartupPath & "\SystemIPsProtocol.xml"
    Public strXMLAccountPath As String = System.Windows.Forms.Application.StartupPath.ToString & "\Files\Account.xml"
    Public strXMLMessagePath As String = System.Windows.Forms.Application.StartupPath.ToString & "\Files\SmsHistory.xml"
    Public strDeliveryReport As String = System.Windows.Forms.Application.StartupPath.ToString & "\Files\DeliveryReport"

    'Variables Used to execute Queries
    Public DBcnn = New Object
    Public DBcmd = New Object
    Public DBdr

    'Connection Strings and setup 
    Public Const strSQLConStringWin As String = "Data Source=<myServerAddress>; Initial Catalog=<myDataBase>; Integrated Security=SSPI;"
    Public Const strSQLConStringSQL As String = "Data Source=<myServerAddress>; Initial Catalog=<myDataBase>; User Id= <myUsername>; Password= <myPassword>; Trusted_Connection=False;"
    Public Const strORAConnectionString As String = "Data Source=(DESCRIPTION=(ADDRESS=(PROTOCOL=TCP)(HOST=<MyHost>)(PORT=<MyPort>))(CONNECT_DATA=(SERVICE_NAME=<MyOracleSID>)));User Id=<myUsername>;Password=<myPassword>;"
    Public Const strMySQLconnectionString As String = "Database=<myDataBase>;Data Source=<myServerAddress>;User Id=<myUsername>;Password=<myPassword>"
    Public Const strODBCConString As String = "DSN=<myServerAddress>;Uid=<myUsername>;Pwd=<myPassword>"
    Public Const strACCESSconnectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=<myACCESSpath>;User Id=admin;Password=;"
    Public Const strACCESSsecConnectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=<myACCESSpath>;Jet OLEDB:Database Password=<myACCESSpassword>;"
    Public Const strOleDbConnectionString As String = "Provider=OraOLEDB.Oracle;User ID=<myOLEDBun>;data source=<myOLEDBtns>; password=<myOLEDBpwd>;OLEDB.NET=True"

    'To open the Database and get the object connection "DBcnn"
    Public Function OpenDB() As ConnectionState
        If strDBtype = "MSSQL" Then
            Return OpenSQL().State
        ElseIf strDBtype = "Oracle" Then
            Return OpenORA().State
        ElseIf strDBtype = "MySql" Then
            Return OpenMYSQL().State
        ElseIf strDBtype = "MSAccess" Then
            Return OpenACCESS().State
        ElseIf strDBtype = "Odbc" Then
            Return OpenODBC().State
        ElseIf strDBtype.ToUpper = "OLEDB.ORACLE" Then
            Return OpenOleDB.State
        Else
            Return ConnectionState.Closed
        End If

    End Function
    Public Function GetDR(ByVal strQuery As String)
        If strDBtype = "MSSQL" Then
            GetDR = GetdrSQL(strQuery)
        ElseIf strDBtype = "Oracle" Then
            GetDR = GetdrORA(strQuery)
        ElseIf strDBtype = "MySql" Then
            GetDR = GetdrMYSQL(strQuery)
        ElseIf strDBtype = "MSAccess" Then
            GetDR = GetdrACCESS(strQuery)
        ElseIf strDBtype = "Odbc" Then
            GetDR = GetdrODBC(strQuery)
        ElseIf strDBtype.ToUpper = "OLEDB.ORACLE" Then
            GetDR = GetdrOleDB(strQuery)
        Else
            Return Nothing
        End If

        DBdr = GetDR
        Return GetDR
    End Function
    Public Function SetDB(ByVal strQuery As String) As Integer
        If strDBtype = "MSSQL" Then
            Return setSQL(strQuery)
        ElseIf strDBtype = "Oracle" Then
            Return setORA(strQuery)
        ElseIf strDBtype = "MySql" Then
            Return setMYSQL(strQuery)
        ElseIf strDBtype = "MSAccess" Then
            Return setACCESS(strQuery)
        ElseIf strDBtype = "Odbc" Then
            Return setODBC(strQuery)
        ElseIf strDBtype.ToUpper = "OLEDB.ORACLE" Then
            Return setOleDB(strQuery)
        Else
            Return 0
        End If

    End Function

    Public Function OpenSQL()

        DBcnn = New SqlConnection

        Dim strConString As String

        'Check for authentication type(NT or SQL)
        If Trim(LCase(strSQLsec)) = "true" Then  'Using Windows authentication
            strConString = Replace(Replace(strSQLConStringWin, "<myServerAddress>", Trim(strSQLsrv)), "<myDataBase>", Trim(strSQLdb))

            Try
                DBcnn.ConnectionString = strConString
                DBcnn.Open()
            Catch ex As Exception
                FrmDeliveryChecker.LogError("OpenDBSQL: ", Err.Description)
            Finally
                OpenSQL = DBcnn
            End Try

        ElseIf Trim(LCase(strSQLsec)) = "false" Then 'Using SQL authentication
            strConString = Replace(Replace(Replace(Replace(strSQLConStringSQL, "<myServerAddress>", Trim(strSQLsrv)), "<myDataBase>", Trim(strSQLdb)), "<myUsername>", Trim(strSQLun)), "<myPassword>", Trim(strSQLpwd))

            Try
                DBcnn.ConnectionString = strConString
                DBcnn.Open()
            Catch ex As Exception
                FrmDeliveryChecker.LogError("OpenDBSQL : ", Err.Description)
            Finally
                OpenSQL = DBcnn
            End Try

        Else
            FrmDeliveryChecker.LogError("OpenDBSQL", " Authentication is not Defined")
            Return DBcnn
        End If

    End Function
    Public Function OpenMYSQL()

        Dim Constring As String

        Constring = Replace(Replace(Replace(Replace(strMySQLconnectionString, "<myDataBase>", Trim(strMySQLdb)), "<myServerAddress>", Trim(strMySQLIP)), "<myUsername>", Trim(strMySQLun)), "<myPassword>", Trim(strMySQLpwd))

        Try
            DBcnn = New MySqlConnector.MySqlConnection
            DBcnn.ConnectionString = Constring
            DBcnn.Open()
        Catch ex As Exception
            FrmDeliveryChecker.LogError("openDBMYSQL : ", Err.Description.ToString)
        Finally
            OpenMYSQL = DBcnn
        End Try

    End Function
    Public Function OpenORA()

        Dim strConString As String

        strConString = Replace(Replace(Replace(Replace(Replace(strORAConnectionString, "<MyHost>", Trim(strORAhost)), "<MyPort>", Trim(strORAport)), "<MyOracleSID>", Trim(strORAsid)), "<myUsername>", Trim(strORAun)), "<myPassword>", Trim(strORApwd))


        Try
            DBcnn = New OracleClient.OracleConnection
            DBcnn.ConnectionString = strConString
            DBcnn.Open()
        Catch ex As Exception
            FrmDeliveryChecker.LogError("openDBORA : ", Err.Description.ToString)
        Finally
            OpenORA = DBcnn
        End Try

    End Function
    Public Function OpenOleDB()

        Dim Constring As String

        Constring = Replace(Replace(Replace(strOleDbConnectionString, "<myOLEDBtns>", Trim(strOleDBtns)), "<myOLEDBun>", Trim(strOleDBun)), "<myOLEDBpwd>", Trim(strOleDBpwd))

        Try
            DBcnn = New OleDb.OleDbConnection
            DBcnn.ConnectionString = Constring
            DBcnn.Open()
        Catch ex As Exception
            FrmDeliveryChecker.LogError("openDBOleDB : ", Err.Description.ToString)
        Finally
            OpenOleDB = DBcnn
        End Try

    End Function
    Public Function OpenODBC()

        Dim Constring As String

        Constring = Replace(Replace(Replace(strODBCConString, "<myServerAddress>", Trim(strODBCdsn)), "<myUsername>", Trim(strODBCun)), "<myPassword>", Trim(strODBCpwd))

        Try
            DBcnn = New OdbcConnection
            DBcnn.ConnectionString = Constring
            DBcnn.Open()
        Catch ex As Exception
            FrmDeliveryChecker.LogError("openDBODBC : ", Err.Description.ToString)
        Finally
            OpenODBC = DBcnn
        End Try

    End Function
    Public Function OpenACCESS() As Object
        Dim strConString As String

        If strAccessPwd = "" Then
            strConString = Replace(strACCESSconnectionString, "<myACCESSpath>", Trim(strAccessPath))
        Else
            strConString = Replace(Replace(strACCESSsecConnectionString, "<myACCESSpath>", Trim(strAccessPath)), "<myACCESSpassword>", strAccessPwd)
        End If

        Try
            DBcnn = New OleDbConnection
            DBcnn.ConnectionString = strConString
            DBcnn.Open()
        Catch ex As Exception
            FrmDeliveryChecker.LogError("openDBaccess : ", Err.Description.ToString)
        Finally
            OpenACCESS = DBcnn
        End Try
    End Function

    'Function to execute queries that return data
    Public Function GetdrSQL(ByVal strQuery As String)

        Try
            DBcmd = New SqlCommand
            DBcmd.CommandTimeout = 200
            If DBcnn.State Is Nothing OrElse DBcnn.State = ConnectionState.Closed Then
                DBcnn = OpenSQL()
            End If
            DBcmd.Connection = DBcnn
            DBcmd.CommandText = strQuery

            'close data reader object if executing previous query
            If GetdrSQL IsNot Nothing AndAlso GetdrSQL.IsClosed = False Then
                GetdrSQL.close()
            End If
            If DBdr IsNot Nothing AndAlso DBdr.IsClosed = False Then
                DBdr.close()
            End If

            Return DBcmd.ExecuteReader
        Catch ex As Exception
            FrmDeliveryChecker.StoreError("GetdrSQL : While executing Query:" & strQuery & " : " & Err.Description.ToString())
            DBcnn.Close()
            Return Nothing
        End Try

    End Function
    Public Function GetdrMYSQL(ByVal strQuery As String)
        Try
            DBcmd = New MySqlConnector.MySqlCommand
            DBcmd.CommandTimeout = 200

            If DBcnn.state Is Nothing OrElse DBcnn.State = ConnectionState.Closed Then
                DBcnn = OpenMYSQL()
            End If
            DBcmd.Connection = DBcnn
            DBcmd.CommandText = strQuery

            'close data reader object if executing previous query
            If DBdr IsNot Nothing AndAlso DBdr.IsClosed = False Then
                DBdr.close()
            End If

            Return DBcmd.ExecuteReader

        Catch ex As Exception
            FrmDeliveryChecker.StoreError("GetdrMYSQL : While executing Query:" & strQuery & " : " & Err.Description.ToString())
            DBcnn.Close()
            Return Nothing
        End Try
    End Function
    Public Function GetdrORA(ByVal strQuery As String)
        Try
            DBcmd = New OracleClient.OracleCommand

            If DBcnn.state Is Nothing OrElse DBcnn.State = ConnectionState.Closed Then
                DBcnn = OpenORA()
            End If

            DBcmd.Connection = DBcnn
            DBcmd.CommandText = strQuery

            'close data reader object if executing previous query
            If GetdrORA IsNot Nothing AndAlso GetdrORA.IsClosed = False Then
                GetdrORA.close()
            End If
            If DBdr IsNot Nothing AndAlso DBdr.IsClosed = False Then
                DBdr.close()
            End If

            Return DBcmd.ExecuteReader

        Catch ex As Exception
            FrmDeliveryChecker.StoreError("GetdrORA : While executing Query:" & strQuery & " : " & Err.Description.ToString())
            DBcnn.Close()
            Return Nothing
        End Try

    End Function
    Public Function GetdrOleDB(ByVal strQuery As String)
        Try
            If DBcnn.state Is Nothing OrElse DBcnn.State = ConnectionState.Closed Then
                DBcnn = OpenOleDB()
            End If

            DBcmd = New OleDbCommand(strQuery, DBcnn)
            DBcmd.CommandTimeout = 200

            If GetdrOleDB IsNot Nothing AndAlso GetdrOleDB.IsClosed = False Then
                GetdrOleDB.close()
            End If
            If DBdr IsNot Nothing AndAlso DBdr.IsClosed = False Then
                DBdr.close()
            End If

            Return DBcmd.ExecuteReader

        Catch ex As Exception
            FrmDeliveryChecker.StoreError("GetdrOleDB : While executing Query:" & strQuery & " : " & Err.Description.ToString())
            DBcnn.Close()
            Return Nothing
        End Try

    End Function
    Public Function GetdrODBC(ByVal strQuery As String)
        Try
            DBcmd = New OdbcCommand
            DBcmd.CommandTimeout = 200

            If DBcnn.state Is Nothing OrElse DBcnn.State = ConnectionState.Closed Then
                DBcnn = openODBC()
            End If
            DBcmd.Connection = DBcnn
            DBcmd.CommandText = strQuery

            'close data reader object if executing previous query
            If GetdrODBC IsNot Nothing AndAlso GetdrODBC.IsClosed = False Then
                GetdrODBC.close()
            End If
            If DBdr IsNot Nothing AndAlso DBdr.IsClosed = False Then
                DBdr.close()
            End If

            Return DBcmd.ExecuteReader

        Catch ex As Exception
            FrmDeliveryChecker.StoreError("GetdrODBC : While executing Query:" & strQuery & " : " & Err.Description.ToString())
            DBcnn.Close()
            Return Nothing
        End Try
    End Function
    Public Function GetdrACCESS(ByVal strQuery As String)
        Try
            DBcmd = New OleDbCommand
            DBcmd.CommandTimeout = 200

            If DBcnn.state Is Nothing OrElse DBcnn.State = ConnectionState.Closed Then
                DBcnn = openACCESS()
            End If
            DBcmd.Connection = DBcnn
            DBcmd.CommandText = strQuery

            'close data reader object if executing previous query
            If GetdrACCESS IsNot Nothing AndAlso GetdrACCESS.IsClosed = False Then
                GetdrACCESS.close()
            End If
            If DBdr IsNot Nothing AndAlso DBdr.IsClosed = False Then
                DBdr.close()
            End If

            Return DBcmd.ExecuteReader

        Catch ex As Exception
            FrmDeliveryChecker.StoreError("GetdrACCESS : While executing Query:" & strQuery & " : " & Err.Description.ToString())
            DBcnn.Close()
            Return Nothing
        End Try
    End Function

    'Function to execute queries that don't return data
    Public Function setSQL(ByVal strQuery As String) As Integer
        Dim sTrans As SqlTransaction = Nothing

        Try
            DBcmd = New SqlCommand
            DBcmd.CommandTimeout = 200

            If DBcnn.state Is Nothing OrElse DBcnn.State = ConnectionState.Closed Then
                DBcnn = OpenSQL()
            End If

            'close data reader object if executing previous query
            If DBdr IsNot Nothing AndAlso DBdr.IsClosed = False Then
                DBdr.close()
            End If

            sTrans = DBcnn.BeginTransaction
            'Assign the connection and Command to the Transaction
            DBcmd.Transaction = sTrans
            DBcmd.Connection = DBcnn
            DBcmd.CommandText = strQuery

            'Execute command
            setSQL = DBcmd.ExecuteNonQuery
            sTrans.Commit()

        Catch ex As Exception
            FrmDeliveryChecker.LogError("setSQL : While executing Query:" & strQuery, Err.Description.ToString())
            setSQL = -1

            If sTrans IsNot Nothing Then
                sTrans.Rollback()
            End If

            DBcnn.close()
        End Try
    End Function
    Public Function setMYSQL(ByVal strQuery As String) As Integer
        Dim myTrans As MySqlConnector.MySqlTransaction = Nothing

        Try
            DBcmd = New MySqlConnector.MySqlCommand
            DBcmd.CommandTimeout = 200

            If DBcnn.state Is Nothing OrElse DBcnn.State = ConnectionState.Closed Then
                DBcnn = OpenMYSQL()
            End If

            If DBdr IsNot Nothing AndAlso DBdr.IsClosed = False Then
                DBdr.close()
            End If

            myTrans = DBcnn.BeginTransaction
            DBcmd.Transaction = myTrans
            DBcmd.Connection = DBcnn
            DBcmd.CommandText = strQuery

            'Execute
            setMYSQL = DBcmd.ExecuteNonQuery
            myTrans.Commit()

        Catch ex As Exception
            ' Logged to the file as setORA does: StoreError would insert into the table that just failed.
            FrmDeliveryChecker.LogError("SetMYSQL : While executing Query:" & strQuery, Err.Description.ToString())
            setMYSQL = -1

            If myTrans IsNot Nothing Then
                myTrans.Rollback()
            End If

            DBcnn.close()
        End Try
    End Function
    Public Function setORA(ByVal strQuery As String) As Integer

        Dim oTrans As OracleClient.OracleTransaction = Nothing

        Try

            DBcmd = New OracleClient.OracleCommand

            'Check the connection 
            If DBcnn.state Is Nothing OrElse DBcnn.State = ConnectionState.Closed Then
                DBcnn = OpenORA()
            End If

            'Close Data Reader object if executing previous query
            If DBdr IsNot Nothing AndAlso DBdr.IsClosed = False Then
                DBdr.close()
            End If

            'start Transaction
            oTrans = DBcnn.BeginTransaction
            'Assign the connection and Command to the Transaction
            DBcmd.Transaction = oTrans
            DBcmd.Connection = DBcnn
            DBcmd.CommandText = strQuery

            'Execute command
            setORA = DBcmd.ExecuteNonQuery
            oTrans.Commit()

        Catch ex As Exception

            FrmDeliveryChecker.LogError("SetORA : While executing Query:" & strQuery, Err.Description.ToString())
            setORA = -1

            If oTrans IsNot Nothing Then
                oTrans.Rollback()
            End If

            DBcnn.close()

        End Try
    End Function
    Public Function setOleDB(ByVal strQuery As String) As Integer
        Try
            DBcmd = New OleDbCommand
            DBcmd.CommandTimeout = 200 'Set Query Time Out

            If DBcnn.state Is Nothing OrElse DBcnn.State = ConnectionState.Closed Then
                DBcnn.close()
            End If

            DBcnn = OpenOleDB()

            If DBdr IsNot Nothing AndAlso DBdr.IsClosed = False Then
                DBdr.close()
            End If

            DBcmd.Connection = DBcnn
            DBcmd.CommandText = strQuery

            setOleDB = DBcmd.ExecuteNonQuery

        Catch ex As Exception
            FrmDeliveryChecker.LogError("SetOleDB : While executing Query:" & strQuery, Err.Description.ToString())
            setOleDB = -1
            DBcnn.close()
        End Try
    End Function
    Public Function setODBC(ByVal strQuery As String) As Integer
        Dim odTrans As OdbcTransaction = Nothing

        Try
            DBcmd = New OdbcCommand
            DBcmd.CommandTimeout = 200

            If DBcnn.state Is Nothing OrElse DBcnn.State = ConnectionState.Closed Then
                DBcnn = openODBC()
            End If

            If DBdr IsNot Nothing AndAlso DBdr.IsClosed = False Then
                DBdr.close()
            End If

            odTrans = DBcnn.BeginTransaction
            ' The connection is set first: setting it clears the command's transaction.
            DBcmd.Connection = DBcnn
            DBcmd.Transaction = odTrans
            DBcmd.CommandText = strQuery

            'Execute
            setODBC = DBcmd.ExecuteNonQuery
            odTrans.Commit()

        Catch ex As Exception
            ' Logged to the file as setORA does: StoreError would insert into the table that just failed.
            FrmDeliveryChecker.LogError("SetODBC : While executing Query:" & strQuery, Err.Description.ToString())
            setODBC = -1

            If odTrans IsNot Nothing Then
                odTrans.Rollback()
            End If

            DBcnn.close()
        End Try
    End Function
    Public Function setACCESS(ByVal strQuery As String) As Integer

        Dim oleDbTrans As OleDbTransaction = Nothing

        Try
            DBcmd = New OleDbCommand
            DBcmd.CommandTimeout = 200

            If DBcnn.state Is Nothing OrElse DBcnn.State = ConnectionState.Closed Then
                DBcnn = OpenACCESS()
            End If

            If DBdr IsNot Nothing AndAlso DBdr.IsClosed = False Then
                DBdr.close()
            End If

            oleDbTrans = DBcnn.BeginTransaction
            DBcmd.Transaction = oleDbTrans
            DBcmd.Connection = DBcnn
            DBcmd.CommandText = strQuery

            'Execute
            setACCESS = DBcmd.ExecuteNonQuery
            oleDbTrans.Commit()

        Catch ex As Exception
            FrmDeliveryChecker.LogError("setACCESS : While executing Query:" & strQuery, Err.Description.ToString())
            setACCESS = -1

            If oleDbTrans IsNot Nothing Then
                oleDbTrans.Rollback()
            End If

            DBcnn.close()
        End Try
    End Function

    'To read database type from Xml file
    Public Function GetDBparam() As Boolean
        Dim XmlDoc As XmlDocument
        Dim XmlEl As XmlElement
        Dim blnDBRead As Boolean
        Dim blnOnlineRead As Boolean
        GetDBparam = False
        If My.Computer.FileSystem.FileExists(strDBparam) = True Then
            XmlDoc = New XmlDocument
            XmlDoc.Load(strDBparam)
            For Each XmlEl In XmlDoc.DocumentElement
                If XmlEl.LocalName.ToUpper = "DATABASE" Then
                    If XmlEl.GetAttribute("Source").ToUpper = "XML" Then
                        strDBtype = "XML"
                        blnDBRead = True
                    ElseIf XmlEl.GetAttribute("Source").ToUpper = "MSSQL" Then
                        strDBtype = "MSSQL"
                        strSQLsrv = XmlEl.GetAttribute("Server")
                        strSQLdb = XmlEl.GetAttribute("DataBase")

                        If XmlEl.GetAttribute("NT") = "True" Then
                            strSQLsec = True
                        Else
                            strSQLsec = False
                        End If

                        strSQLun = XmlEl.GetAttribute("Username")
                        strSQLpwd = ValsanoDecrypt(XmlEl.GetAttribute("Password"))

                        blnDBRead = True
                    ElseIf XmlEl.GetAttribute("Source").ToUpper = "ORACLE" Then
                        strDBtype = "Oracle"
                        strORAhost = XmlEl.GetAttribute("HOST")
                        strORAport = XmlEl.GetAttribute("PORT")
                        strORAsid = XmlEl.GetAttribute("SID")
                        strORAun = XmlEl.GetAttribute("Username")
                        strORApwd = ValsanoDecrypt(XmlEl.GetAttribute("Password"))
                        blnDBRead = True
                    ElseIf XmlEl.GetAttribute("Source").ToUpper = "MYSQL" Then
                        strDBtype = "MySql"
                        strMySQLIP = XmlEl.GetAttribute("Server")
                        strMySQLun = XmlEl.GetAttribute("Username")
                        strMySQLpwd = ValsanoDecrypt(XmlEl.GetAttribute("Password"))
                        strMySQLdb = XmlEl.GetAttribute("DataBase")
                        blnDBRead = True
                    ElseIf XmlEl.GetAttribute("Source").ToUpper = "OLEDB.ORACLE" Then
                        strDBtype = "OleDB.Oracle"
                        strOleDBtns = XmlEl.GetAttribute("TNS")
                        strOleDBun = XmlEl.GetAttribute("Username")
                        strOleDBpwd = ValsanoDecrypt(XmlEl.GetAttribute("Password"))
                        blnDBRead = True
                    ElseIf XmlEl.GetAttribute("Source").ToUpper = "MSACCESS" Then
                        strDBtype = "MSAccess"
                        strAccessPath = XmlEl.GetAttribute("Path")
                        strAccessPwd = ValsanoDecrypt(XmlEl.GetAttribute("Password"))
                        blnDBRead = True
                    ElseIf XmlEl.GetAttribute("Source").ToUpper = "ODBC" Then
                        strDBtype = "Odbc"
                        strODBCdsn = XmlEl.GetAttribute("DSN")
                        strODBCun = XmlEl.GetAttribute("Username")
                        strODBCpwd = ValsanoDecrypt(XmlEl.GetAttribute("Password"))
                        blnDBRead = True
                    End If
                ElseIf XmlEl.LocalName.ToUpper = "VALSANO" Then
                    strONLINEun = XmlEl.GetAttribute("Username")
                    strONLINEpwd = ValsanoDecrypt(XmlEl.GetAttribute("Password"))
                    blnOnlineRead = True
                ElseIf XmlEl.LocalName.ToUpper = "PROXY" Then
                    If XmlEl.GetAttribute("CheckProxy") = "1" Then
                        strCheckProxy = "true"
                    ElseIf XmlEl.GetAttribute("CheckProxy") = "0" Then
                        strCheckProxy = "false"
                    End If

                    If XmlEl.GetAttribute("UsedefaultCredentials") = "1" Then
                        strUserCredentials = "true"
                    ElseIf XmlEl.GetAttribute("UsedefaultCredentials") = "0" Then
                        strUserCredentials = "false"
                    End If

                    strProxyIP = XmlEl.GetAttribute("ProxyIP")
                    strProxyPort = XmlEl.GetAttribute("ProxyPort")
                    strProxyPSW = ValsanoDecrypt(XmlEl.GetAttribute("ProxyPSW"))
                    strProxyUN = XmlEl.GetAttribute("ProxyUN")
                End If

            Next
            If blnDBRead = True Then GetDBparam = True
        End If
    End Function

    'To encrypt a string
    Public Function ValsanoEncrypt(ByVal varStr As String) As String
        On Error GoTo L0
        Dim i As Long
        Dim ch As String
        Dim hash As String = ""
        Dim codelen As String = ""
        Dim lch As Long
        lch = Len(varStr)
        For i = 1 To lch
            ch = (Asc(Mid(Trim(varStr), i, 1)) + i) * (Len(Trim(varStr)) + i) * 55
            hash = hash & ch
            codelen = codelen & Len(ch)
        Next i
        ValsanoEncrypt = hash & ";" & codelen

        Exit Function
L0:
        FrmDeliveryChecker.StoreError("<ValsanoEncrypt> " & Err.Description)
    End Function

    'To decrypt a string
    Public Function ValsanoDecrypt(ByVal varStr As String) As String
        On Error GoTo L0
        If InStr(Trim(varStr), ";") Then
            Dim spp() As String
            Dim i, t As Long
            Dim ch, cdlen, lc, hs, dch As String
            spp = Split(Trim(varStr), ";")
            hs = Trim(spp(0))
            cdlen = Trim(spp(1))
            ValsanoDecrypt = ""
            t = 1
            For i = 1 To cdlen.Length()
                lc = Mid(cdlen, i, 1)
                dch = CLng(Mid(hs, t, lc)) / 55 / (cdlen.Length() + i) - i
                ValsanoDecrypt = ValsanoDecrypt & Chr(dch)
                t = t + lc
            Next
        Else
            ValsanoDecrypt = varStr
        End If

        Exit Function
L0:
        FrmDeliveryChecker.StoreError("<ValsanoDecrypt> " & Err.Description)
    End Function

End Module
