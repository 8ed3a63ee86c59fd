' Stand-in for the DigitalPersona fingerprint reader and its SDK (DPFP), a device that can't be had
' here. The finger is the file named by environment variable DPFP_FINGER: its bytes are the sample.
' A template is the bytes it was read from; a sample verifies against a template when the bytes
' are the same.
Imports System.IO

Namespace DPFP

    ' The features taken from one touch of the reader.
    Public Class FeatureSet
        Friend ReadOnly Bytes As Byte()

        Friend Sub New(ByVal datos As Byte())
            Bytes = datos
        End Sub
    End Class

    ' A fingerprint template, read from its stored bytes.
    Public Class Template
        Friend ReadOnly Bytes As Byte()

        Public Sub New(ByVal Stream As Stream)
            Dim ms As New MemoryStream
            Stream.CopyTo(ms)
            Bytes = ms.ToArray()
        End Sub
    End Class

End Namespace

Namespace DPFP.Verification

    Public Class Verification

        Public Class Result
            Private mVerified As Boolean

            Public ReadOnly Property Verified() As Boolean
                Get
                    Return mVerified
                End Get
            End Property

            Friend Sub Establece(ByVal valor As Boolean)
                mVerified = valor
            End Sub
        End Class

        Public Sub Verify(ByVal FeatureSet As Global.DPFP.FeatureSet, ByVal Template As Global.DPFP.Template, ByRef Result As Result)
            Result.Establece(FeatureSet IsNot Nothing AndAlso Template IsNot Nothing AndAlso
                FeatureSet.Bytes.SequenceEqual(Template.Bytes))
        End Sub

    End Class

End Namespace

Namespace DPFP.Gui

    Public Enum EventHandlerStatus
        Success
        Failure
    End Enum

End Namespace
