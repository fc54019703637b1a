' .NET の System.Management(WMI クライアント)のうち BLManage が呼ぶ部分の代役(スタンドイン)。
' Mono の System.Management は NotImplementedException を投げるため、BLManage はフレームワークの
' System.Management の代わりにこのライブラリを参照する。どのオブジェクトも EncryptableVolume.vb の
' Win32_EncryptableVolume の模擬プロバイダーとやり取りする。
Namespace Global.System.Management

    ''' <summary>
    ''' WMI のオブジェクトまたはメソッドのパラメーターの組。名前の大文字・小文字は区別しない(WMI と同じ)。
    ''' </summary>
    Public Class ManagementBaseObject
        Private values As Dictionary(Of String, Object)

        Friend Sub New(ByVal values As Dictionary(Of String, Object))
            Me.values = values
        End Sub

        ''' <summary>
        ''' オブジェクトにない名前を読み書きすると、WMI と同じく ManagementException("Not found") になる。
        ''' </summary>
        Default Public Property Item(ByVal propertyName As String) As Object
            Get
                Return Known(propertyName)(propertyName)
            End Get
            Set(ByVal value As Object)
                Known(propertyName)(propertyName) = value
            End Set
        End Property

        Private Function Known(ByVal name As String) As Dictionary(Of String, Object)
            If values Is Nothing Then values = Fetch()
            If name Is Nothing OrElse Not values.ContainsKey(name) Then Throw New ManagementException("Not found")
            Return values
        End Function

        Friend Overridable Function Fetch() As Dictionary(Of String, Object)
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' パスで指定した Win32_EncryptableVolume のインスタンス。プロパティは最初に使ったときに一度だけ読む(その時点の写し)。
    ''' パスは Win32_EncryptableVolume.DeviceID='&lt;DeviceID&gt;' の形で、引用符の間を DeviceID とする。WMI のパスと同じく
    ''' \ は続く1文字をそのまま表す(\\ が \)。
    ''' </summary>
    Public Class ManagementObject
        Inherits ManagementBaseObject
        Private ReadOnly deviceID As String

        ''' <summary>
        ''' The scope and options arguments are ignored, so unlike System.Management no connection
        ''' is made to the named scope.
        ''' </summary>
        Public Sub New(ByVal scopeString As String, ByVal pathString As String, ByVal options As Object)
            MyBase.New(Nothing)
            Dim first As Integer = pathString.IndexOf("'"c)
            Dim last As Integer = pathString.LastIndexOf("'"c)
            deviceID = Text.RegularExpressions.Regex.Replace(If(last > first, pathString.Substring(first + 1, last - first - 1), ""), "\\(.)", "$1")
        End Sub

        Friend Sub New(ByVal properties As Dictionary(Of String, Object))
            MyBase.New(properties)
            deviceID = CStr(properties("DeviceID"))
        End Sub

        Friend Overrides Function Fetch() As Dictionary(Of String, Object)
            Return EncryptableVolume.Properties(deviceID)
        End Function

        Public Function GetMethodParameters(ByVal methodName As String) As ManagementBaseObject
            Return New ManagementBaseObject(EncryptableVolume.Parameters(methodName, True))
        End Function

        ''' <summary>
        ''' メソッドを実行し、ReturnValue と出力パラメーターを返す。inParameters が Nothing なら入力パラメーターはすべて未指定。
        ''' </summary>
        Public Function InvokeMethod(ByVal methodName As String, ByVal inParameters As ManagementBaseObject, ByVal options As Object) As ManagementBaseObject
            Return EncryptableVolume.Invoke(deviceID, methodName, inParameters)
        End Function
    End Class

    ''' <summary>
    ''' クエリの結果を返す。BLManage のクエリは SELECT * FROM Win32_EncryptableVolume だけなので、常に全ボリュームを返す。
    ''' </summary>
    Public Class ManagementObjectSearcher
        ''' <summary>
        ''' Both arguments are discarded, whereas the real searcher connects to the scope and runs
        ''' the query text.
        ''' </summary>
        Public Sub New(ByVal scope As String, ByVal queryString As String)
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Return New ManagementObjectCollection(EncryptableVolume.All().Select(Function(p) New ManagementObject(p)).ToList())
        End Function
    End Class

    ''' <summary>
    ''' Only enumeration is offered: unlike the real collection, there is no Count, CopyTo or
    ''' Dispose.
    ''' </summary>
    Public Class ManagementObjectCollection
        Implements IEnumerable
        Private ReadOnly items As List(Of ManagementObject)

        Friend Sub New(ByVal items As List(Of ManagementObject))
            Me.items = items
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' Unlike the real exception, this one has no ErrorCode.
    ''' </summary>
    Public Class ManagementException
        Inherits SystemException

        Friend Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

End Namespace
