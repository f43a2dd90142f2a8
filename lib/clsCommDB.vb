Imports System.IO
Imports System.Text
Imports System.Xml.Serialization

Namespace clsCommDB

    ''' <summary>
    ''' The suite's common database and file parts: the terminal settings file, the connection,
    ''' the database's date, messages and the CSV/PDF save dialog and writer.
    ''' </summary>
    Public Class clsCommDB

        ''' <summary>The terminal settings, read from INI\初期設定.xml under mstrPATH.</summary>
        Public Structure Xml初期設定_Data
            ''' <summary>
            ''' XmlSerializer maps each public field to an XML element of the same name. Renaming a
            ''' field therefore changes which element it reads and writes. An element that is absent
            ''' from the file leaves its field at the default value: 0, Nothing or False.
            ''' </summary>
            Public Xml会社 As Integer
            Public Xml店舗 As Integer
            Public Xml名称 As String
            Public Xml端末 As Integer
            Public Xml端末名称 As String
            Public Xml担当者 As String
            Public Xml複数起動 As Integer
            Public Xmlオラクル As String
            Public XmlCSV_READ_PATH As String
            Public XmlCSV_READ_PATHLast As String
            Public XmlCSV_READ_Last As Integer
            Public XmlCSV_WRITE_PATH As String
            Public XmlCSV_WRITE_PATHLast As String
            Public XmlCSV_WRITE_Last As Integer
            Public XmlEXCEL_PATH As String
            Public XmlPDF_PATH As String
            Public XmlLOG_PATH As String
            Public XmlLOG As String
            Public Xml端末Level As Integer
            Public Xml担当Level As Integer
            Public XmlメンテMode As Integer
            Public Xml実行チェック As Boolean
            Public XmlSuperPassWord As Integer
            Public XmlPrintNo As Integer
            Public Xml検索 As Integer
            Public Xml処理店舗 As Integer
            Public Xmlプリンター As String
            Public Xml週開始曜日 As Integer
            Public Xml下代表示 As Integer
            Public XmlTotalPage As Integer
        End Structure

        ''' <summary>
        ''' This is joined to mstrPATH by plain concatenation, so mstrPATH is expected to end
        ''' without a separator. For example, a mstrPATH of C:\APL gives C:\APL\INI\初期設定.xml.
        ''' </summary>
        Public Const INI_FILE As String = "\INI\初期設定.xml"

        Public mstrPATH As String = ""
        Public Xml初期設定 As Xml初期設定_Data
        ''' <summary>
        ''' pfcDBOpen sets this. fncCommand binds every command built by pfcSelect and pfcExecute to
        ''' it, so pfcDBOpen must succeed before any query runs.
        ''' </summary>
        Public mcnnMate As OracleConnection
        ''' <summary>
        ''' pfcGetSysdate fills both values from the database clock, as whole numbers: the date is
        ''' eight digits, yyyyMMdd.
        ''' </summary>
        Public mintSYSDATE As Integer
        Public mintSYSDATE_Time As Integer
        Public mstrMsg_1 As String = ""

        Public mstrCSV_Write_Title As String = ""
        Public mstrCSV_Write_Path As String = ""
        Public mstrCSV_Write_Name As String = ""
        Public mstrCSV_Write_Filter As String = ""
        ''' <summary>
        ''' This is the extension that pfcCSV_Write_Main appends when the chosen file name does not
        ''' already end with it.
        ''' </summary>
        Public mstrCSV_Write_Filter_Chk As String = ""
        Public mstrCSV_Write_File_Name As String = ""
        ''' <summary>
        ''' The status codes are set by pfcCSV_Write_Main and listed in its summary.
        ''' </summary>
        Public mintCSV_Write_Status As Integer

        Private ReadOnly mSJIS As Encoding = Encoding.GetEncoding("Shift_JIS")
        ''' <summary>
        ''' One serializer of the settings structure serves both the read in pfc共通開始 and the write
        ''' in psb共通終了.
        ''' </summary>
        Private ReadOnly mSerializer As New XmlSerializer(GetType(Xml初期設定_Data))

        ''' <summary>Reads the settings file; False when it can't be read.</summary>
        Public Function pfc共通開始(ByVal objDummy As Object) As Boolean
            ' Any exception, such as a missing file or malformed XML, gives False. Xml初期設定 then
            ' keeps whatever it held before.
            Try
                Using objReader As New StreamReader(mstrPATH & INI_FILE, mSJIS)
                    Xml初期設定 = mSerializer.Deserialize(objReader)
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>Writes the settings back.</summary>
        Public Sub psb共通終了()
            ' Passing False for append overwrites the whole file. There is no Try here, so I/O
            ' errors reach the caller.
            Using objWriter As New StreamWriter(mstrPATH & INI_FILE, False, mSJIS)
                mSerializer.Serialize(objWriter, Xml初期設定)
            End Using
        End Sub

        Public Function pfcDBOpen() As Boolean
            Try
                ' The connection string comes from the settings file, so pfc共通開始 must have run
                ' first. The field is assigned before Open, so after a failure it still refers to
                ' the unopened connection.
                mcnnMate = New OracleConnection(Xml初期設定.Xmlオラクル)
                mcnnMate.Open()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>The database's date and time into mintSYSDATE (yyyyMMdd) and mintSYSDATE_Time (HHmmss).</summary>
        Public Function pfcGetSysdate() As Boolean
            ' Both values are read as strings in one query. They become Integers by implicit
            ' conversion on assignment, so '093005' becomes 93005: times before 10:00 have fewer
            ' than six digits.
            Dim dtb As DataTable = pfcSelect("SELECT TO_CHAR(CURRENT_TIMESTAMP, 'YYYYMMDD') AS D, TO_CHAR(CURRENT_TIMESTAMP, 'HH24MISS') AS T FROM DUAL")
            mintSYSDATE = dtb.Rows(0)(0)
            mintSYSDATE_Time = dtb.Rows(0)(1)
            Return True
        End Function

        ''' <summary>The text of message intNo into mstrMsg_1; False when it is absent.</summary>
        Public Function FncGET_MSG(ByVal intNo As Integer, ByVal intLast As Integer) As Boolean
            Dim dtb As DataTable = pfcSelect("SELECT MSG1 FROM MSG WHERE MSGNO = :MSGNO", "MSGNO", intNo)
            If dtb.Rows.Count = 0 Then Return False
            ' TrimEnd strips the trailing blanks a fixed-width column pads with.
            mstrMsg_1 = dtb.Rows(0)(0).ToString.TrimEnd
            Return True
        End Function

        ''' <summary>Runs a query with its parameters given as name, value pairs.</summary>
        Public Function pfcSelect(ByVal strSQL As String, ByVal ParamArray objPara() As Object) As DataTable
            Dim dtb As New DataTable
            Call New OracleDataAdapter(fncCommand(strSQL, objPara)).Fill(dtb)
            Return dtb
        End Function

        ''' <summary>Runs an update with its parameters given as name, value pairs; the count of rows.</summary>
        Public Function pfcExecute(ByVal strSQL As String, ByVal ParamArray objPara() As Object) As Integer
            Return fncCommand(strSQL, objPara).ExecuteNonQuery()
        End Function

        ''' <summary>
        ''' The arguments arrive as pairs: even indexes are parameter names and odd indexes are
        ''' values. The loop stops at Length - 2, so a trailing unpaired element is dropped. With 5
        ''' elements, indexes 0 and 2 give two parameters and element 4 is ignored. An empty array
        ''' adds none.
        ''' </summary>
        Private Function fncCommand(ByVal strSQL As String, ByVal objPara() As Object) As OracleCommand
            ' Assigning to the function name sets the return value, which the loop then fills.
            fncCommand = New OracleCommand(strSQL, mcnnMate)
            For intI As Integer = 0 To objPara.Length - 2 Step 2
                fncCommand.Parameters.AddWithValue(objPara(intI), objPara(intI + 1))
            Next
        End Function

        ''' <summary>
        ''' The save dialog: status 0 chosen, 1 path too long, 2 folder missing, 9 cancelled.
        ''' </summary>
        Public Function pfcCSV_Write_Main() As Boolean
            ' The status is preset to 9 so that a cancelled dialog leaves 9 and returns False.
            mintCSV_Write_Status = 9
            Using dlg As New SaveFileDialog With {.Title = mstrCSV_Write_Title, .InitialDirectory = mstrCSV_Write_Path,
                    .FileName = mstrCSV_Write_Name, .Filter = mstrCSV_Write_Filter, .CheckPathExists = False}
                If dlg.ShowDialog() <> DialogResult.OK Then Return False
                mstrCSV_Write_File_Name = dlg.FileName
            End Using
            ' The extension comparison ignores case. With ".csv" as the check value, "data"
            ' becomes "data.csv", while "DATA.CSV" is kept as it is.
            If Not mstrCSV_Write_File_Name.EndsWith(mstrCSV_Write_Filter_Chk, StringComparison.OrdinalIgnoreCase) Then
                mstrCSV_Write_File_Name &= mstrCSV_Write_Filter_Chk
            End If
            ' The 260-character limit is tested after the extension has been appended.
            If mstrCSV_Write_File_Name.Length >= 260 Then
                mintCSV_Write_Status = 1
            Else
                ' The chosen folder is stored back so the next dialog opens there.
                mstrCSV_Write_Path = Path.GetDirectoryName(mstrCSV_Write_File_Name)
                mintCSV_Write_Status = If(Directory.Exists(mstrCSV_Write_Path), 0, 2)
            End If
            Return mintCSV_Write_Status = 0
        End Function

        ''' <summary>Writes one line in Shift_JIS; a new file when blnAppend is False.</summary>
        Public Function pfcCSV_Write_Item(ByVal strPGMID As String, ByVal blnAppend As Boolean, ByVal strData As String) As Boolean
            Try
                ' When blnAppend is False, the file is created or truncated. Only an IOException
                ' becomes False; other exceptions reach the caller.
                Using objWriter As New StreamWriter(mstrCSV_Write_File_Name, blnAppend, mSJIS)
                    objWriter.WriteLine(strData)
                End Using
                Return True
            Catch ex As IOException
                Return False
            End Try
        End Function
    End Class

End Namespace
