' Declares the designer-side half of a Windows Forms dialog: a toolbar with two buttons, combo
' boxes, and groups of paired radio buttons, plus public settings used to sign and send eSocial
' event batches. The settings cover the XML Signature algorithm identifiers, SOAP and schema
' namespaces, and two parallel sets of web service endpoints. Two client objects from the
' ESocialSClientX library are also created here. All of these are public fields set by their
' initializers, so any code holding the form can read or replace them before or after the controls
' exist. The constructor builds the controls, and Dispose releases the designer's component
' container.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The fields are declared WithEvents so that Handles clauses in the other half of this partial
    ''' class can bind to control events. Friend access makes the controls reachable from anywhere
    ''' in the assembly.
    ''' </summary>
    Friend WithEvents tstPrincipalForm As System.Windows.Forms.ToolStrip
    Friend WithEvents btGerar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuSeparador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents gbxTipodArquivos As System.Windows.Forms.GroupBox
    Friend WithEvents cmbTiposArquivos As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Most event groups below hold one Mensal and one Anual radio button. Only one button within a
    ''' group box is checked at a time.
    ''' </summary>
    Friend WithEvents rbAnual1200 As System.Windows.Forms.RadioButton
    Friend WithEvents rbMensal1200 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rbRenumeracao1210 As System.Windows.Forms.RadioButton
    Friend WithEvents rbVerbasRescisorias1210 As System.Windows.Forms.RadioButton
    Friend WithEvents rbMensal1210 As System.Windows.Forms.RadioButton
    Friend WithEvents rbAnual1210 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rbMensal1280 As System.Windows.Forms.RadioButton
    Friend WithEvents rbAnual1280 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents rbMensal1298 As System.Windows.Forms.RadioButton
    Friend WithEvents rbAnual1298 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents rbMensal1299 As System.Windows.Forms.RadioButton
    Friend WithEvents rbAnual1299 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents rbAfastamento2230 As System.Windows.Forms.RadioButton
    Friend WithEvents rbRetorno2230 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbArquivosS3000 As System.Windows.Forms.ComboBox
    Friend WithEvents rbNaoPeriodicoS3000 As System.Windows.Forms.RadioButton
    Friend WithEvents rbPeriodicoS3000 As System.Windows.Forms.RadioButton
    Friend WithEvents txtProtocoloS3000 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rbAnualS3000 As System.Windows.Forms.RadioButton
    Friend WithEvents rbMensalS3000 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents rbMensal5002 As System.Windows.Forms.RadioButton
    Friend WithEvents rbAnual5002 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents rbMensal5003 As System.Windows.Forms.RadioButton
    Friend WithEvents rbAnual5003 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' This field has no initializer, so it holds Date.MinValue until some other code assigns it.
    ''' </summary>
    Public varInicioObrigatoriedade As Date
    Public NumeroSerialCertificado As String = String.Empty
    Public vCertificado As String = String.Empty
    ''' <summary>
    ''' Application.StartupPath is evaluated when the form is constructed. A backslash is
    ''' concatenated onto it, so the result is a Windows path below the executable's folder.
    ''' </summary>
    Public Diretorio As String = Application.StartupPath & "\ArquivosGerados"

    Public NomeArquivo As String = String.Empty
    Public NomeArquivoRetorno As String = String.Empty
    Public DiretorioCompleto As String = String.Empty

    ''' <summary>
    ''' These are the XML Signature identifiers for RSA with SHA-256 and for the SHA-256 digest.
    ''' </summary>
    Public signatureMethod As String = "http://www.w3.org/2001/04/xmldsig-more#rsa-sha256"
    Public digestMethod As String = "http://www.w3.org/2001/04/xmlenc#sha256"
    Public tagAssinar As String = String.Empty

    ' endereço do webservice gerado em wsdl.exe, utilizado para testes com certificados completos
    Public ws_eSocial As String = "https://webservices.producaorestrita.esocial.gov.br/servicos/empregador/enviarloteeventos/WsEnviarLoteEventos.svc?singleWsdl"
    Public ws_certificado As String = "C:\eSocial\Pacote de Comunicação eSocial v1.5\Serpro\FULL_PDV.pfx"
    Public ws_certificadoSenha As String = "<senha-do-certificado>"

    ''' <summary>
    ''' This value is suited to the SOAP 1.1 SOAPAction header for the batch-sending operation.
    ''' </summary>
    Public ws_SOAPAction As String = "http://www.esocial.gov.br/servicos/empregador/lote/eventos/envio/v1_1_0/ServicoEnviarLoteEventos/EnviarLoteEventos"
    ''' <summary>
    ''' These four fields have no As clause, so under default compiler settings they are typed
    ''' Object rather than String.
    ''' </summary>
    Public ws_xsi = "http://www.w3.org/2001/XMLSchema-instance"
    Public ws_xsd = "http://www.w3.org/2001/XMLSchema"
    ''' <summary>
    ''' This is the SOAP 1.1 envelope namespace.
    ''' </summary>
    Public ws_soap = "http://schemas.xmlsoap.org/soap/envelope/"
    Public ws_enviarLote = "http://www.esocial.gov.br/schema/lote/eventos/envio/v1_1_1"


    Public vArquivoS3000 As String = String.Empty
    Public v_id_transmissor = "00000000000000"

    ''' <summary>
    ''' Both client objects are created once per form instance, before the constructor body runs,
    ''' and they live as long as the form.
    ''' </summary>
    Public eSocial As ESocialSClientX.spdESocialSClientX = New ESocialSClientX.spdESocialSClientX
    Public eSocialConsultaLote As ESocialSClientX.spdSRetConsultarLoteItem = New ESocialSClientX.spdSRetConsultarLoteItem

    'Informações dos Webservices
    Public ws_eSocial_prod_restrita_envio As String = "https://webservices.producaorestrita.esocial.gov.br/servicos/empregador/enviarloteeventos/WsEnviarLoteEventos.svc"
    ''' <summary>
    ''' The consulta_id and download endpoints share one path prefix. In the production set below,
    ''' they also share one host.
    ''' </summary>
    Public ws_eSocial_prod_restrita_consulta As String = "https://webservices.producaorestrita.esocial.gov.br/servicos/empregador/consultarloteeventos/WsConsultarLoteEventos.svc"
    Public ws_eSocial_prod_restrita_consulta_id As String = "https://webservices.producaorestrita.esocial.gov.br/servicos/empregador/dwlcirurgico/WsConsultarIdentificadoresEventos.svc"
    Public ws_eSocial_prod_restrita_download As String = "https://webservices.producaorestrita.esocial.gov.br/servicos/empregador/dwlcirurgico/WsSolicitarDownloadEventos.svc"

    ''' <summary>
    ''' This group matches the restricted-production group one for one, so code that switches
    ''' environments should pick the matching field from each group.
    ''' </summary>
    Public ws_eSocial_producao_envio As String = "https://webservices.envio.esocial.gov.br/servicos/empregador/enviarloteeventos/WsEnviarLoteEventos.svc"
    Public ws_eSocial_producao_consulta As String = "https://webservices.consulta.esocial.gov.br/servicos/empregador/consultarloteeventos/WsConsultarLoteEventos.svc"
    Public ws_eSocial_producao_consulta_id As String = "https://webservices.download.esocial.gov.br/servicos/empregador/dwlcirurgico/WsConsultarIdentificadoresEventos.svc"
    Public ws_eSocial_producao_download As String = "https://webservices.download.esocial.gov.br/servicos/empregador/dwlcirurgico/WsSolicitarDownloadEventos.svc"

    ''' <summary>
    ''' Field initializers above run before this body, so every default is already set when
    ''' InitializeComponent creates the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Dispose still runs even if disposing the
        ' components throws.
        Try
            ' Components are disposed only on an explicit Dispose call, when disposing is True.
            ' They are not touched from finalization, and they are skipped when the designer
            ' created none.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
