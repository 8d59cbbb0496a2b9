Imports System.Collections.Concurrent
Imports System.Threading
Imports Npgsql

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program as MT2332.exe does (a fresh set of globals, then Application.Run of the hidden
''' main form) on one long-lived UI thread, and plays a list of steps against the print-range dialog
''' from a timer. Message boxes that the program shows are closed and their texts kept.
''' </summary>
Friend Class ProgramRun

    ' The program's folder: Load takes Application.StartupPath, here the test host's folder.
    Public Shared ReadOnly AppPath As String = Application.StartupPath
    Private Shared ReadOnly mShippedSettings As String = Path.GetDirectoryName(New Uri(GetType(ProgramRun).Assembly.CodeBase).LocalPath) & "/INI/初期設定.shipped"
    Public Shared ReadOnly Property LayoutFile As String = AppPath & "/INI/MT2332_ﾒｰｶｰ仕入詳細表.xml"
    Public Const ConnectionString As String = "Host=127.0.0.1;Port=5433;Database=mt2332;Username=mt2332;Password=mt2332"

    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly CommDB As New TestCommDB
    Private mSteps As New Queue(Of Func(Of Boolean))
    Private ReadOnly mNested As New HashSet(Of Func(Of Boolean))
    Private mintDepth As Integer
    Private mintDone As Integer
    Private mblnShown As Boolean
    Private mError As Exception
    Private mStarted As Date
    Private mblnRunning As Boolean
    Private mblnPosted As Boolean
    Private mPosted As Date

    Public Shared ReadOnly Property Dialog As Frmプリント範囲.mFrmプリント範囲
        Get
            Return gFrmプリント範囲
        End Get
    End Property

    ''' <summary>Adds a step; it is tried on each tick until it returns True.</summary>
    Public Function AndThen(ByVal stepFunc As Func(Of Boolean)) As ProgramRun
        mSteps.Enqueue(stepFunc)
        Return Me
    End Function

    Public Function AndThen(ByVal stepAction As Action) As ProgramRun
        Return AndThen(Function()
                         stepAction()
                         Return True
                     End Function)
    End Function

    ''' <summary>Presses a function key on the dialog's key panel (Shift+Fn is 12 + n).</summary>
    Public Function Key(ByVal intKey As Integer) As ProgramRun
        Return AndThen(Sub() Dialog.CntFP.cntFkey_Down_Chk(intKey))
    End Function

    ''' <summary>Waits until a form of the type is shown, then runs the action on it.</summary>
    Public Function OnForm(Of T As Form)(ByVal act As Action(Of T)) As ProgramRun
        Dim stepFunc As Func(Of Boolean) = Function()
                                               For Each frm As Form In Application.OpenForms
                                                   If TypeOf frm Is T AndAlso frm.Visible Then
                                                       act(CType(frm, T))
                                                       Return True
                                                   End If
                                               Next
                                               Return False
                                           End Function
        mNested.Add(stepFunc)
        Return AndThen(stepFunc)
    End Function

    ''' <summary>Writes the settings file with changes made to the shipped one.</summary>
    Public Shared Sub WriteSettings(Optional ByVal change As Action(Of NnsComm.clsXml初期設定) = Nothing)
        Dim objIni As New NnsComm.clsCommDB With {.mstrPATH = AppPath}
        Directory.CreateDirectory(AppPath & "/INI")
        File.Copy(mShippedSettings, AppPath & "/INI/初期設定.xml", True)
        objIni.pfc共通開始(Nothing)
        If change IsNot Nothing Then change(objIni.Xml初期設定)
        objIni.psb共通終了()
    End Sub

    ''' <summary>Runs the program until it closes, with the given command-line argument text.</summary>
    Public Sub Run()
        UiThread.Invoke(AddressOf RunOnUiThread)
        If mError IsNot Nothing Then Throw New Exception("step failed", mError)
    End Sub

    Private Sub RunOnUiThread()
        ResetGlobals()
        Dim onError As Threading.ThreadExceptionEventHandler = Sub(sender, e)
                                                                   If mError Is Nothing Then mError = e.Exception
                                                               End Sub
        AddHandler Application.ThreadException, onError
        Dim invoker As New Control
        invoker.CreateControl()
        mStarted = Now
        mblnRunning = True
        Dim thDriver As New Thread(Sub() Drive(invoker)) With {.IsBackground = True}
        thDriver.Start()
        Application.Run(New mFrmMT2332)
        mblnRunning = False
        thDriver.Join()
        RemoveHandler Application.ThreadException, onError
        invoker.Dispose()
    End Sub

    ' Posts a tick to the UI thread every 50 ms. A posted call also runs inside the program's modal
    ' loops and message boxes, where a WinForms timer stops under Mono.
    Private Sub Drive(ByVal invoker As Control)
        While mblnRunning
            Thread.Sleep(50)
            'a call posted while a modal loop closes can be lost under Mono: post again after a while
            If Not mblnPosted OrElse (Now - mPosted).TotalSeconds > 1 Then
                mblnPosted = True
                mPosted = Now
                invoker.BeginInvoke(New MethodInvoker(AddressOf Tick))
            End If
        End While
    End Sub

    Private Sub Tick()
        mblnPosted = False
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList
            If frm.GetType.Name = "MessageBoxForm" AndAlso frm.Visible Then
                Messages.Add(MessageText(frm))
                frm.Close()
                Return
            End If
        Next
        If mError Is Nothing AndAlso (Now - mStarted).TotalSeconds > 90 Then
            mError = New TimeoutException("step " & mintDone & " did not finish (depth " & mintDepth & "); messages: " & String.Join(" / ", Messages))
        End If
        If mError IsNot Nothing Then
            For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList
                If frm.Visible AndAlso frm IsNot Dialog Then frm.Close()
            Next
            Dialog.Close()
            Return
        End If
        If mSteps.Count = 0 OrElse Not mblnShown OrElse Not Dialog.Visible Then Return
        Dim stepFunc As Func(Of Boolean) = mSteps.Peek()
        'a step runs once the step before it has returned, except one that waits for a form it opened
        If mintDepth > 0 AndAlso Not mNested.Contains(stepFunc) Then Return
        mSteps.Dequeue()
        mintDepth += 1
        Try
            If stepFunc() Then
                mintDone += 1
            Else
                mSteps = New Queue(Of Func(Of Boolean))({stepFunc}.Concat(mSteps))
            End If
        Catch ex As Exception
            mError = ex
        Finally
            mintDepth -= 1
        End Try
    End Sub


    Private Shared Function MessageText(ByVal frm As Form) As String
        For Each fld In frm.GetType.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If fld.FieldType Is GetType(String) AndAlso fld.Name.ToLower.Contains("text") Then Return CStr(fld.GetValue(frm))
        Next
        Return frm.Text
    End Function

    ''' <summary>Fresh globals, as a new process of the program has them.</summary>
    Private Sub ResetGlobals()
        gobjCommDB = CommDB
        gobjSystm = New NnsComm.clsSystm
        gobjTenpo = New NnsComm.clsTenpo
        gobjMaker = New NnsComm.clsMaker
        gobjDbnri = New NnsComm.clsMaster
        gobjBunri = New NnsComm.clsMaster
        gobjBumon = New NnsComm.clsMaster
        gobjTanto = New NnsComm.clsMaster
        gobjSiire = New NnsComm.clsMaster
        gobjSyohn = New NnsComm.clsMaster
        gobjKmf = New NnsComm.clsMaster
        gobjClass = New NnsComm.clsMaster
        gobjRegmf = New NnsComm.clsMaster
        gFrmMs_Get = New NnsComm.clsMaster
        gobj日付管理 = New NnsComm.cls日付管理
        gobjPassWord = New NnsComm.FrmPassWord
        gFrmプリント範囲 = New Frmプリント範囲.mFrmプリント範囲
        AddHandler gFrmプリント範囲.Shown, Sub() mblnShown = True
        gFrm集計明細 = New Frm集計明細.mFrm集計明細
        mcnnMate = New NpgsqlConnection
        gdtbMain = New DataTable
        gdtbKyaku = New DataTable
        ReDim gudt項目Data(23)
        ReDim gudtチェックボックス項目Data(2)
        ReDim gudtラジオボックス項目Data(3)
        ReDim gudt帳票ヘッダー項目Data(4)
        ReDim gudtCommandData(5)
    End Sub

    ''' <summary>Runs SQL against the database stand-in (test data of its own).</summary>
    Public Shared Function Sql(ByVal strSQL As String) As Object
        Using cnn As New NpgsqlConnection(ConnectionString)
            cnn.Open()
            Using cmd As New NpgsqlCommand(strSQL, cnn)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

End Class

''' <summary>The common class with its file dialog answered by the test.</summary>
Friend Class TestCommDB
    Inherits NnsComm.clsCommDB

    ''' <summary>File the dialog "chooses"; "" cancels.</summary>
    Public AnswerFile As String = ""
    Public AnswerOverwrite As Boolean = True
    Public AskedName As String
    Public AskedPath As String

    Protected Overrides Function pfcAskFileName() As String
        AskedName = mstrCSV_Write_Name
        AskedPath = mstrCSV_Write_Path
        Return AnswerFile
    End Function

    Protected Overrides Function pfcAskOverwrite(ByVal strFile As String) As Boolean
        Return AnswerOverwrite
    End Function
End Class

''' <summary>One thread on which every WinForms part of the tests runs, one piece at a time.</summary>
Friend Module UiThread
    Private ReadOnly mWork As New BlockingCollection(Of Action)
    Private mThread As Thread

    Public Sub Invoke(ByVal act As Action)
        SyncLock mWork
            If mThread Is Nothing Then
                mThread = New Thread(Sub()
                                         For Each work As Action In mWork.GetConsumingEnumerable()
                                             work()
                                         Next
                                     End Sub) With {.IsBackground = True}
                mThread.SetApartmentState(ApartmentState.STA)
                mThread.Start()
            End If
        End SyncLock
        Dim err As Exception = Nothing
        Using done As New ManualResetEventSlim
            mWork.Add(Sub()
                          Try
                              act()
                          Catch ex As Exception
                              err = ex
                          Finally
                              done.Set()
                          End Try
                      End Sub)
            If Not done.Wait(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("UI thread did not finish")
        End Using
        If err IsNot Nothing Then Throw New Exception("UI thread failed", err)
    End Sub
End Module
