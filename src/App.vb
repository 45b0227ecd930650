' Reports facts about the running program through shared read-only properties and defines an
' exception for client-server communication errors. UpdateDate and PrevInstance build on Path and
' EXEName, so both assume the executable and its process carry the assembly name.
Imports System.IO
Imports System.Reflection

Friend Class App
    Public Shared ReadOnly Property Path() As String
        Get
            Return System.Windows.Forms.Application.StartupPath
        End Get
    End Property

    Public Shared ReadOnly Property EXEName() As String
        Get
            Return My.Application.Info.AssemblyName
        End Get
    End Property

    Public Shared ReadOnly Property Version() As String
        Get
            Return My.Application.Info.Version.ToString
        End Get
    End Property

    Public Shared ReadOnly Property Title() As String
        Get
            Return My.Application.Info.Title
        End Get
    End Property

    Public Shared ReadOnly Property UpdateDate() As String
        Get
            ' FileInfo does not throw for a missing file, so a wrong name yields a default
            ' timestamp rather than an error.
            Dim filename As String = Path & "\" & EXEName & ".exe"
            Dim info As New IO.FileInfo(filename)
            Return Format(info.LastWriteTime, "yyyy-MM-dd HH:mm:ss")
        End Get
    End Property

    'Visual Studio 2005セキュリティ更新プログラム
    '参照
    ' http://www.microsoft.com/japan/technet/security/bulletin/ms06-072.mspx
    '新しいインスタンスのアクティベーション（起動）が、すべてのユーザーセッション内で動作する全てのプロセスに適用されます。このため、インスタンスのアクティベーションを許可するプロセス名として登録された場合、他のユーザーが同じプロセスを実行していても任意のユーザーがインスタンスのアクティベーションを行うことができます。 
    '
    '各々のユーザーセッションに一つのみインスタンスを起動する ClickOnce アプリケーションのインスタンスを強制的に実行することはできず、他のユーザーが起動した ClickOnce アプリケーションによりインスタンスのアクティベーションが妨げられる
    Public Shared ReadOnly Property PrevInstance() As Boolean
        Get
            Dim procName As String = EXEName
            ' The count includes this process itself, so only a total above one means another copy
            ' is running, in any user session.
            Return System.Diagnostics.Process.GetProcessesByName(procName).Length > 1
        End Get
    End Property

End Class

'クライアント - サーバー間 通信 エラー・クラス
Friend Class CommException
    Inherits ApplicationException

    ''' <summary>
    ''' Reason becomes the exception's Message.
    ''' </summary>
    Public Sub New(ByVal Reason As String)
        MyBase.New(Reason)
    End Sub
End Class
