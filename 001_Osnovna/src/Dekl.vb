''' <summary>
''' The program's shared values: the asset list and year that frmDIxml shows, the DI header kept
''' from the last export, the user's right to write the DI XML, and what frmPohranaFajla stores.
''' </summary>
Module Dekl

    Public GListOsnsrDV As DataView
    Public GODINA As Integer
    Public PocDatum, ZavDatum As Date
    Public KonvToASCII As Boolean

    ' zaglavlje DI obrasca od zadnjeg upisa u XML
    Public preslPocDatumT, preslZavDatumT, preslNazivT, preslOIBT, preslMjestoT, preslUlicaT, preslBrojT As String
    Public preslSifraDjelatnostiT, preslIspostavaT, preslImeT, preslPrezimeT As String
    Public ime_firme As String

    ''' <summary>
    ''' The licence right to write the DI XML. It comes with the user's licence, never from this
    ''' program, so it stays False here.
    ''' </summary>
    Public VRZ_DIXML As Boolean = False

    ' pohrana fajla: sto frmPohranaFajla pohranjuje i kamo
    Public PohranaFajl, PohranaDir, PohranaPath, PohranaFilter, PohranaImeTipa, PohranaDatum, PohranaImeFirme As String
    Public PohranaTip As Integer
    ''' <summary>True when the user left frmPohranaFajla without storing the file.</summary>
    Public PONISTI As Boolean

    ''' <summary>
    ''' Arranges the images of the buttons on the form beside their text: an image aligned to the
    ''' right goes after the text, any other before it.
    ''' </summary>
    Public Sub SrediDugmadImages(ByVal forma As Control)
        For Each kontrola As Control In forma.Controls
            Dim dugme = TryCast(kontrola, ButtonBase)
            If dugme IsNot Nothing AndAlso dugme.Image IsNot Nothing Then
                If InStr(dugme.ImageAlign.ToString, "Right") > 0 Then
                    dugme.TextImageRelation = TextImageRelation.TextBeforeImage
                Else
                    dugme.TextImageRelation = TextImageRelation.ImageBeforeText
                End If
            End If
            SrediDugmadImages(kontrola)
        Next
    End Sub

End Module
