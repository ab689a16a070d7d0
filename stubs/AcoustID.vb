' Stand-in for AcoustID.NET (namespaces AcoustID and AcoustID.Chromaprint), with only the members the program calls.
' No fingerprinting: ChromaContext refuses to start (TrackScanner catches that and stores its failure marker),
' and DecodeFingerprint returns an empty array, since its callers do not catch.
Namespace Global.AcoustID

    Public Class ChromaContext

        Public Function SetOption(ByVal name As String, ByVal value As Integer) As Boolean
            Return False
        End Function

        Public Function Start(ByVal sampleRate As Integer, ByVal numChannels As Integer) As Boolean
            Throw New NotSupportedException()
        End Function

        Public ReadOnly Property Consumer As Chromaprint.IAudioConsumer

        Public Sub Finish()
        End Sub

        Public Function GetFingerprint() As String
            Throw New NotSupportedException()
        End Function

        Public Shared Function DecodeFingerprint(ByVal encoded As Byte(), ByVal base64 As Boolean, ByRef algorithm As Integer) As Integer()
            Return New Integer() {}
        End Function

    End Class

End Namespace

Namespace Global.AcoustID.Chromaprint

    Public Interface IAudioConsumer
        Sub Consume(ByVal input As Short(), ByVal length As Integer)
    End Interface

End Namespace
