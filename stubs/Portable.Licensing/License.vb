' A small working replacement for the Portable.Licensing library, written for this project.
' It loads a licence from its XML text and checks its expiry date and its ECDSA SHA-256 signature (with BouncyCastle).
' It does not create or sign licences, and does not read quantity, licence attributes or product features.
Imports System.Globalization
Imports System.Text
Imports Org.BouncyCastle.Security
Imports Portable.Licensing.Validation

Namespace Portable.Licensing

    Public Enum LicenseType
        Trial = 1
        Standard = 2
    End Enum

    Public Class Customer
        Public Property Name As String
        Public Property Email As String
    End Class

    Public Class License
        Friend ReadOnly Xml As XElement

        Private Sub New(xml As XElement)
            Me.Xml = xml
        End Sub

        ''' <summary>Reads a licence from its XML text.</summary>
        Public Shared Function Load(xmlText As String) As License
            Return New License(XElement.Parse(xmlText))
        End Function

        ''' <summary>The licence type; a licence without a Type element counts as Standard, so it must pass validation.</summary>
        Public ReadOnly Property Type As LicenseType
            Get
                Return [Enum].Parse(GetType(LicenseType), If(Xml.Element("Type")?.Value, "Standard"))
            End Get
        End Property

        Public ReadOnly Property Customer As Customer
            Get
                Dim customerElement = Xml.Element("Customer")
                Return New Customer With {.Name = customerElement?.Element("Name")?.Value, .Email = customerElement?.Element("Email")?.Value}
            End Get
        End Property

        Public Function Validate() As ValidationChain
            Return New ValidationChain(Me)
        End Function
    End Class

End Namespace

Namespace Portable.Licensing.Validation

    Public Class GeneralValidationFailure
        Public Property Message As String
        Public Property HowToResolve As String
    End Class

    Public Class InvalidSignatureValidationFailure
        Inherits GeneralValidationFailure
    End Class

    ''' <summary>Runs each check as it is added and collects the failures.</summary>
    Public Class ValidationChain
        Private ReadOnly License As License
        Private ReadOnly Failures As New List(Of GeneralValidationFailure)

        Friend Sub New(license As License)
            Me.License = license
        End Sub

        ''' <summary>Fails when the Expiration date (RFC 1123, UTC) has passed or cannot be read.</summary>
        Public Function ExpirationDate() As ValidationChain
            Dim expirationText = License.Xml.Element("Expiration")?.Value
            Dim expiration As DateTime
            If expirationText IsNot Nothing AndAlso Not (DateTime.TryParseExact(expirationText, "r", CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal, expiration) AndAlso expiration > DateTime.UtcNow) Then
                Failures.Add(New GeneralValidationFailure With {.Message = "The license has expired.", .HowToResolve = "Please contact the vendor to renew the license."})
            End If
            Return Me
        End Function

        Public Function [And]() As ValidationChain
            Return Me
        End Function

        ''' <summary>Fails unless the Signature element holds a valid signature of the rest of the licence by the given base64 DER public key.</summary>
        Public Function Signature(publicKey As String) As ValidationChain
            If Not SignatureIsValid(publicKey) Then
                Failures.Add(New InvalidSignatureValidationFailure With {.Message = "The license signature is not valid.", .HowToResolve = "The license file may be corrupted or altered; please load the original license file."})
            End If
            Return Me
        End Function

        Private Function SignatureIsValid(publicKey As String) As Boolean
            Try
                Dim unsignedLicense As New XElement(License.Xml)
                Dim signatureElement = unsignedLicense.Element("Signature")
                If signatureElement Is Nothing Then Return False
                signatureElement.Remove()
                Dim data = Encoding.UTF8.GetBytes(unsignedLicense.ToString(SaveOptions.DisableFormatting))
                Dim verifier = SignerUtilities.GetSigner("SHA-256withECDSA")
                verifier.Init(False, PublicKeyFactory.CreateKey(Convert.FromBase64String(publicKey)))
                verifier.BlockUpdate(data, 0, data.Length)
                Return verifier.VerifySignature(Convert.FromBase64String(signatureElement.Value))
            Catch
                Return False
            End Try
        End Function

        ''' <summary>The failures found; empty when the licence is valid.</summary>
        Public Function AssertValidLicense() As IEnumerable(Of GeneralValidationFailure)
            Return Failures
        End Function
    End Class

End Namespace
