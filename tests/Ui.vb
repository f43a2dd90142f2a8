Imports System.IO
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program as it starts itself (the host form mFrmMT2451 on a UI thread) over a fresh
''' database, and works its screens as a user does: each step waits for its screen or dialog, then
''' types into boxes or presses buttons. Steps run on a timer inside the program's modal loops.
''' </summary>
Public Class Ui
    Public Shared ReadOnly Root As String = fncRoot()
    Public Shared ReadOnly Bin As String = AppDomain.CurrentDomain.BaseDirectory

    Public Class UiStep
        Public Ready As Func(Of Boolean)
        Public Act As Action
    End Class

    Private ReadOnly mSteps As New List(Of UiStep)
    Private mintNext As Integer
    Private mdtmWait As Date
    Private mtmr As Windows.Forms.Timer
    ''' <summary>The texts of the message boxes answered, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    Public Failure As String

    Private Shared Function fncRoot() As String
        Dim strDir As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(strDir, "db", "schema.sql"))
            strDir = Path.GetDirectoryName(strDir.TrimEnd("/"c))
        Loop
        Return strDir
    End Function

    ''' <summary>A new database with the schema, the program's rows, the sample data and extra SQL.</summary>
    Public Sub New(ByVal ParamArray strSQL() As String)
        File.Copy(Path.Combine(Root, "src", "INI", "初期設定.xml"), Path.Combine(Bin, "INI", "初期設定.xml"), True)
        File.Delete(Path.Combine(Bin, "INI", "MT2451_速報在庫一覧表.xml"))
        Exec(File.ReadAllText(Path.Combine(Root, "db", "schema.sql")) & File.ReadAllText(Path.Combine(Root, "db", "data.sql")) &
             File.ReadAllText(Path.Combine(Root, "stubs", "sample.sql")) & String.Join(";", strSQL))
    End Sub

    Public Shared Function Connect() As clsCommDB.clsCommDB
        Dim objDB As New clsCommDB.clsCommDB With {.mstrPATH = Bin}
        objDB.pfc共通開始(Nothing)
        objDB.pfcDBOpen()
        Return objDB
    End Function

    Public Shared Sub Exec(ByVal strSQL As String, ByVal ParamArray objPara() As Object)
        Dim objDB As clsCommDB.clsCommDB = Connect()
        objDB.pfcExecute(strSQL, objPara)
        objDB.mcnnMate.Close()
    End Sub

    Public Shared Function Query(ByVal strSQL As String, ByVal ParamArray objPara() As Object) As DataTable
        Dim objDB As clsCommDB.clsCommDB = Connect()
        Query = objDB.pfcSelect(strSQL, objPara)
        objDB.mcnnMate.Close()
    End Function

    ''' <summary>Waits until a form of type T is on top (and blnUntil holds for it), then acts on it.</summary>
    Public Function OnForm(Of T As Form)(ByVal act As Action(Of T), Optional ByVal blnUntil As Func(Of T, Boolean) = Nothing) As Ui
        mSteps.Add(New UiStep With {.Ready = Function() Top(Of T)() IsNot Nothing AndAlso (blnUntil Is Nothing OrElse blnUntil(Top(Of T)())),
                                    .Act = Sub() act(Top(Of T)())})
        Return Me
    End Function

    ''' <summary>Waits for a message box, keeps its text and presses its button strButton.</summary>
    Public Function Answer(Optional ByVal strButton As String = "OK") As Ui
        mSteps.Add(New UiStep With {.Ready = Function() fncMessageBox() IsNot Nothing,
            .Act = Sub()
                       Dim frm As Form = fncMessageBox()
                       Messages.Add(String.Join(" ", frm.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                           .Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) f.GetValue(frm))))
                       Controls(Of Button)(frm).First(Function(b) b.Text.Contains(strButton)).PerformClick()
                   End Sub})
        Return Me
    End Function

    Private Shared Function fncMessageBox() As Form
        Return Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.GetType.Name = "MessageBoxForm" AndAlso f.Visible)
    End Function

    ''' <summary>The top form, the last open and visible one, when it is of type T.</summary>
    Public Shared Function Top(Of T As Form)() As T
        Return TryCast(Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Visible), T)
    End Function

    Public Shared Function Controls(Of T As Control)(ByVal ctl As Control) As IEnumerable(Of T)
        Return ctl.Controls.Cast(Of Control).SelectMany(Function(c) Controls(Of T)(c).Concat(If(TypeOf c Is T, {DirectCast(c, T)}, {})))
    End Function

    ''' <summary>Presses key n (1 to 24) of the form's key panel, as a click on its button.</summary>
    Public Shared Sub Key(ByVal frm As Form, ByVal intKey As Integer)
        Panel(frm).Controls.OfType(Of Button).ElementAt(intKey - 1).PerformClick()
    End Sub

    ''' <summary>The form's key panel, whose message line is mcntFPstrMsg.</summary>
    Public Shared Function Panel(ByVal frm As Form) As cntFkeyPanel.cntFkeyPanel
        Return Controls(Of cntFkeyPanel.cntFkeyPanel)(frm).First
    End Function

    ''' <summary>Starts the program and runs the steps; fails when one waits more than 30 seconds.</summary>
    Public Sub Run()
        Dim thd As New Thread(AddressOf subRun)
        thd.SetApartmentState(ApartmentState.STA)
        thd.Start()
        thd.Join()
        Assert.True(Failure Is Nothing, Failure)
    End Sub

    Private Sub subRun()
        subReset()
        mdtmWait = Now
        subNewTimer()
        Try
            ' As My.Application's OnRun starts it.
            Dim frmHost As New MT2451.mFrmMT2451 With {.Enabled = True}
            frmHost.ShowDialog()
        Catch ex As Exception
            Failure = ex.ToString
        End Try
        mtmr.Stop()
        If Failure Is Nothing AndAlso mintNext < mSteps.Count Then Failure = "step " & mintNext & " never came"
    End Sub

    Private Sub subTick(ByVal sender As Object, ByVal e As EventArgs)
        If Failure IsNot Nothing Then
            subCloseAll()
        ElseIf mintNext >= mSteps.Count OrElse Not mSteps(mintNext).Ready() Then
            If (Now - mdtmWait).TotalSeconds > 30 Then
                Failure = If(mintNext >= mSteps.Count, "the program did not end", "step " & mintNext & " timed out")
            End If
        Else
            mintNext += 1
            mdtmWait = Now
            ' A timer does not tick while its own Tick runs, so the next steps go on a new one.
            DirectCast(sender, Windows.Forms.Timer).Stop()
            subNewTimer()
            Try
                mSteps(mintNext - 1).Act()
            Catch ex As Exception
                Failure = "step " & (mintNext - 1) & ": " & ex.ToString
            End Try
        End If
    End Sub

    Private Sub subNewTimer()
        mtmr = New Windows.Forms.Timer With {.Interval = 50}
        AddHandler mtmr.Tick, AddressOf subTick
        mtmr.Start()
    End Sub

    Private Shared Sub subCloseAll()
        For Each frm As Form In Application.OpenForms.Cast(Of Form).Reverse.ToList
            frm.Close()
        Next
    End Sub

    ''' <summary>The globals as the program starts with them.</summary>
    Private Shared Sub subReset()
        gobjCommDB = New clsCommDB.clsCommDB
        mcnnMate = New OracleConnection
        gobjTenpo = New clsMaster("TENPO")
        gobjBunri = New clsMaster("BUNRI")
        gobjBumon = New clsMaster("BUMON")
        gobjTanto = New clsMaster("TANTO")
        gobjSiire = New clsMaster("SIIRE")
        gobjMaker = New clsMaster("MAKER")
        gobjSyohn = New clsSyohn
        gobjSyohn_h = New clsMaster("SYOHN", "SNAME")
        gobjSystm = New clsSystm
        gobjSNAME = New clsSNAME
        gFrmMs_Get = New FrmMs_Get
        gFrm集計明細 = New Frm集計明細
        gFrmプリント範囲 = New Frmプリント範囲
        gobj日付管理 = New cls日付管理
        MT2451.gdtbMain = New DataTable
        MT2451.gdtbZAIKO = New DataTable
        MT2451.gdtbSyohn_Z = New DataTable
        MT2451.gdtbSyohn_H = New DataTable
        MT2451.gintRbn1_Type = 0
    End Sub
End Class
