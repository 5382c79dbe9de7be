' Json.NET serializes these result and parameter containers in opt-in mode, so only fields marked
' JsonProperty are written or read. HandleResult pairs an EMHandleResult status with a typed
' value. HandleInfoResult adds a text message. OneParameter and TwoParameter carry one or two
' typed values.
Imports Newtonsoft.Json

Public Class EmptyShareModel

End Class


''' <summary>
''' Each member is a distinct power of two, so each status occupies a single bit.
''' </summary>
Public Enum EMHandleResult
    handleEnd = 1               '拦截，禁止下一个
    handleContinue = 2          '继续
    handleFail = 4
    handleOK = 8
    读取成功 = 16
    读取失败 = 32
    无需处理 = 64
    success = 128
    failure = 256
    DOING = 512
    OK = 1024
    DateInvalid = 2048
    Succeed = 4096
End Enum

<Serializable>
<JsonObject(MemberSerialization.OptIn)>
Public Class HandleResult(Of T)
    <JsonProperty> Public mResult As EMHandleResult
    <JsonProperty> Public mValue As T

    ''' <summary>
    ''' Json.NET can create an instance through this parameterless constructor before it fills the
    ''' marked fields.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(ByVal pResult As EMHandleResult)
        Me.mResult = pResult
    End Sub

    Public Sub New(ByVal pResult As EMHandleResult, ByVal pValue As T)
        Me.mResult = pResult
        Me.mValue = pValue
    End Sub
End Class

<Serializable>
<JsonObject(MemberSerialization.OptIn)>
Public Class HandleInfoResult(Of T)
    <JsonProperty> Public mResult As EMHandleResult
    <JsonProperty> Public mValue As T
    ''' <summary>
    ''' This field has no JsonProperty mark, so opt-in JSON serialization leaves it out.
    ''' </summary>
    Public mInfo As String

    Public Sub New()

    End Sub

    Public Sub New(ByVal pResult As EMHandleResult)
        Me.mResult = pResult
    End Sub

    Public Sub New(ByVal pResult As EMHandleResult, ByVal pValue As T)
        Me.mResult = pResult
        Me.mValue = pValue
    End Sub

    ''' <summary>
    ''' This constructor leaves mValue at the default for T.
    ''' </summary>
    Public Sub New(ByVal pResult As EMHandleResult, ByVal pInfo As String)
        Me.mResult = pResult
        Me.mInfo = pInfo
    End Sub
End Class

    <Serializable>
    <JsonObject(MemberSerialization.OptIn)>
    Public Class OneParameter(Of T)
        <JsonProperty> Public mValue As T

        Public Sub New()

        End Sub

        Public Sub New(ByVal pValue As T)
            mValue = pValue
        End Sub
    End Class

    <Serializable>
    <JsonObject(MemberSerialization.OptIn)>
    Public Class TwoParameter(Of T1, T2)
        <JsonProperty> Public mValue1 As T1
        <JsonProperty> Public mValue2 As T2

        Public Sub New()

        End Sub

        Public Sub New(ByVal pValue1 As T1, ByVal pValue2 As T2)
            mValue1 = pValue1
            mValue2 = pValue2
        End Sub
    End Class
