Imports MimeKit

''' <summary>
''' 受信メール（またはその一部）のヘッダーと本文。文字コードと転送エンコードは復号済み。
''' </summary>
Public Class Mail
    ''' <summary>
    ''' Header and Body are both built from the same entity and message; the entity is also kept so
    ''' that DecodedBodyText can read the text of this part.
    ''' </summary>
    Public ReadOnly Header As MailHeader
    Public ReadOnly Body As MailBody
    Private ReadOnly m_entity As MimeEntity

    ''' <summary>
    ''' Wraps the message's top-level body: for a multipart message, MIMEType gives the multipart
    ''' type, DecodedBodyText is empty and the text is reached through Body.Multiparts or the
    ''' default Item.
    ''' </summary>
    Public Sub New(ByVal message As MimeMessage)
        Me.New(message.Body, message)
    End Sub

    ''' <summary>
    ''' Each part gets the whole message as well, so its Subject and ReceviedDate come from the
    ''' message and not from the part.
    ''' </summary>
    Friend Sub New(ByVal entity As MimeEntity, ByVal message As MimeMessage)
        m_entity = entity
        Header = New MailHeader(entity, message)
        Body = New MailBody(entity, message)
    End Sub

    ''' <summary>復号した本文（テキストのパートでなければ空文字）</summary>
    Public ReadOnly Property DecodedBodyText() As String
        Get
            ' Only a TextPart has text; MimeKit's Text undoes the transfer encoding and the
            ' charset.
            If TypeOf m_entity Is TextPart Then Return CType(m_entity, TextPart).Text
            Return ""
        End Get
    End Property

    ''' <summary>k番目のパートの復号した本文</summary>
    Default Public ReadOnly Property Item(ByVal k As Integer) As String
        Get
            ' k indexes the flattened parts; when the mail is not multipart the array is empty, so
            ' any k throws.
            Return Body.Multiparts(k).DecodedBodyText
        End Get
    End Property
End Class

Public Class MailHeader
    Private ReadOnly m_entity As MimeEntity
    Private ReadOnly m_message As MimeMessage

    Friend Sub New(ByVal entity As MimeEntity, ByVal message As MimeMessage)
        m_entity = entity
        m_message = message
    End Sub

    Public ReadOnly Property MIMEType() As String
        Get
            Return m_entity.ContentType.MimeType
        End Get
    End Property

    ''' <summary>復号した件名</summary>
    Public ReadOnly Property Subject() As String
        Get
            ' A message without a Subject header gives Nothing, which becomes "".
            Return If(m_message.Subject, "")
        End Get
    End Property

    ''' <summary>メールの日付（ローカル時刻）</summary>
    Public Function ReceviedDate() As DateTime
        ' Date is a DateTimeOffset, so the sender's offset is converted to local time.
        Return m_message.Date.LocalDateTime
    End Function
End Class

Public Class MailBody
    ''' <summary>マルチパートの各パート（入れ子は平らにする）。マルチパートでなければ空。</summary>
    Public ReadOnly Multiparts() As Mail = {}

    Friend Sub New(ByVal entity As MimeEntity, ByVal message As MimeMessage)
        If TypeOf entity Is Multipart Then
            ' BodyParts walks the whole message, not only this entity, and yields leaf parts only,
            ' so nested multiparts come out flat.
            Multiparts = message.BodyParts.Select(Function(part) New Mail(part, message)).ToArray()
        End If
    End Sub
End Class
