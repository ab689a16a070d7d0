' Abstract base for audio decoders: a subclass implements Decode against an IAudioConsumer with a
' length limit, and stores sample rate, channel count and decode state through the setters, which
' the read-only properties expose to callers.
Imports AcoustID.Chromaprint

Public MustInherit Class AudioDecoder
	Inherits AudioSource

	Protected _sampleRate As Integer
	Protected _channels As Integer
	Private _decodeState As Insets

	Public MustOverride Function Decode(ByVal consumer As IAudioConsumer, ByVal maxLength As Integer) As Boolean

	Public Shared ReadOnly MaxSampleRate As Integer = 384000

	Protected Sub New()
	End Sub

	Public ReadOnly Property SampleRate As Integer
		Get
			Return _sampleRate
		End Get
	End Property

	Public Sub SetSampleRate(ByVal value As Integer)
		_sampleRate = value
	End Sub

	Public ReadOnly Property Channels As Integer
		Get
			Return _channels
		End Get
	End Property

	Public Sub SetChannels(ByVal value As Integer)
		_channels = value
	End Sub

	Public ReadOnly Property DecodeState As Insets
		Get
			Return _decodeState
		End Get
	End Property

	Protected Sub SetDecodeState(ByVal value As Insets)
		_decodeState = value
	End Sub

	''' <summary>
	''' Marks the instance released and suppresses finalization; subclasses may override it.
	''' </summary>
	Public Overridable Overloads Sub Dispose()
		SetReleased(True)
		GC.SuppressFinalize(Me)
	End Sub

	Public Sub SetReleased(ByVal value As Boolean)
	End Sub
End Class
