' Holds one Base64-encoded file attached to an order, such as a signature, together with its file
' name, extension, size and date. ItemImage decodes ItemBase64 into a System.Drawing image each
' time it is read. Art takes Base64ItemArt values but is stored as an Integer.
Imports System.Drawing

Public Class cls_Base64Item
    ''' <summary>Art of an order's Base64 item for the signatures: 1 customer, 2 technician.</summary>
    Public Enum Base64ItemArt
        UnterschriftKunde = 1
        Unterschrift = 2
    End Enum

    Public ID As Integer = -1
    Public fk_MontAuftragID As Integer = -1
    Public Art As Integer = -1
    Public ItemBase64 As String = ""
    Public ItemInkBase64 As String = ""
    Public ItemDateiname As String = ""
    Public ItemEndung As String = ""
    Public ItemGroesse As Long = 0
    Public ItemDateidatum As Date
    Public ItemBeschreibung As String = ""
    Public CreateUser As String = ""
    Public CreateDate As Date
    Public UebertragungsArt As Integer = 0

    ''' <summary>
    ''' Returns Nothing for an empty ItemBase64. Text that is not valid Base64 makes
    ''' Convert.FromBase64String throw, and bytes that are not an image make ImageConverter throw.
    ''' Each read builds a new Image object, which the caller owns and disposes.
    ''' </summary>
    Public ReadOnly Property ItemImage() As Drawing.Image
        Get
            Dim retvalue As System.Drawing.Image = Nothing
            If ItemBase64.Length > 0 Then
                Dim encoding As New System.Text.UTF8Encoding()
                Dim zz() As Byte = System.Convert.FromBase64String(ItemBase64)
                If Not zz Is Nothing Then
                    If zz.Length > 0 Then
                        Dim ic As New System.Drawing.ImageConverter
                        retvalue = CType(ic.ConvertFrom(zz), System.Drawing.Image)
                        ic = Nothing
                    End If
                End If
            End If
            Return retvalue
        End Get
    End Property


End Class
