''' <summary>The main window: its start, its menus, the eSocial pending flag and the driving-licence alert.</summary>
Public Class TestesJanelaPrincipal

    ''' <summary>
    ''' Pumps the message loop every 10 ms until the predicate holds or 5 seconds pass. A timeout
    ''' returns quietly, so the caller's own assert reports the failure.
    ''' </summary>
    Private Sub Esperar(ByVal pronto As Func(Of Boolean))
        Dim limite As Date = Now.AddSeconds(5)
        While Not pronto() AndAlso Now < limite
            ' WinForms timers tick through the UI message loop. Without DoEvents, Timer1 could
            ' never fire while this thread waits.
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    <Fact>
    Public Sub JanelaPrincipalCarregaComMenusEStatus()
        Limpar("empresa", "colaborador", "eventosEsocial")
        Exec("INSERT INTO empresa (id, razao_social) VALUES (3, 'COOPERATIVA TESTE')")
        Using frm As New frmPrincipal
            frm.Show()
            Assert.Equal(14, frm.MenuStrip1.Items.Count)
            Assert.Equal("127.0.0.1", frm.labelHostname.Text)
            Assert.Equal("folha", frm.labelNomeDatabase.Text)
            Assert.Equal("admin", frm.labelUsername.Text)
            Assert.Equal("COOPERATIVA TESTE", frm.labelNomeEmpresa.Text)
            Assert.Equal(My.Application.Info.Version.ToString, frm.labelVersaoSistema.Text)
            ' Timer1 runs the pending check once and stops.
            Esperar(Function() Not frm.Timer1.Enabled)
            Assert.False(frm.Timer1.Enabled)
            ' Limpar emptied eventosEsocial, so no pending event exists and the label stays
            ' hidden.
            Assert.False(frm.lbPendenciaEsocial.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ItensDoMenuAbremSuasJanelas()
        Limpar("colaborador")
        Using d As New Dialogos, frm As New frmPrincipal
            frm.Show()
            Dim itens As New Dictionary(Of ToolStripItem, Type) From {
                {frm.CentralRelatóriosToolStripMenuItem, GetType(FrmRelatorio)}, {frm.EmpresaToolStripMenuItem, GetType(FrmCadastroEmpresa)},
                {frm.CBOToolStripMenuItem, GetType(frmCadastroCBO)}, {frm.MotivoToolStripMenuItem, GetType(FrmCadastroMotivo)},
                {frm.SEFIPToolStripMenuItem, GetType(frmSefip)}, {frm.CIDToolStripMenuItem, GetType(FrmCadastroCid)},
                {frm.ImportaçãoToolStripMenuItem, GetType(FrmRelogio)}}
            For Each par In itens
                par.Key.PerformClick()
                ' The newest owned form is taken as the window the click opened. Closing it at the
                ' end of each pass keeps it from being picked up on the next one.
                Dim aberta = frm.OwnedForms.LastOrDefault()
                ' The menu item's text is the failure message, so a failure names which item
                ' opened the wrong window or none.
                Assert.True(aberta IsNot Nothing AndAlso aberta.GetType() Is par.Value, par.Key.Text)
                aberta.Close()
            Next
            frm.ExportarContabilidadeToolStripMenuItem.PerformClick()
            ' Single also proves that none of the earlier clicks raised a message through
            ' Dialogos.
            Assert.Equal("Folha.Net: Exportar Contabilidade: função não disponível nesta versão.", d.Mensagens.Single())
        End Using
    End Sub

    <Fact>
    Public Sub PendenciaEsocialApareceSoComEventoNaoEnviado()
        Limpar("colaborador", "eventosEsocial")
        Using frm As New frmPrincipal
            frm.Show()
            ' One pending row among sent ones is enough to show the flag.
            Exec("INSERT INTO eventosEsocial (id, evento, status) VALUES (1, 'S-1030', 'PendenteEnvio'), (2, 'S-1000', 'Enviado')")
            frm.VerificarPendenciaEsocial()
            Assert.True(frm.lbPendenciaEsocial.Visible)
            ' Once every row is sent, the same check must hide the flag again, so it recomputes in
            ' both directions.
            Exec("UPDATE eventosEsocial SET status = 'Enviado'")
            frm.VerificarPendenciaEsocial()
            Assert.False(frm.lbPendenciaEsocial.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ValidadeCNHListaQuemVenceEmUmMes()
        Limpar("colaborador")
        ' a blank (zero) expiry date alone raises no alert
        Exec("INSERT INTO colaborador (id, nome, cnh, categoria, dataVencimento) VALUES (4, 'DIEGO', '444', 'B', '0000-00-00')")
        Dim listados As New List(Of String)
        Dim avisos As Integer = 0
        ' This timer ticks every 50 ms from the message loop. Each tick counts every open alert
        ' window, collects subitem 1 of each row, then closes the window.
        Using relogio As New Timer With {.Interval = 50}
            AddHandler relogio.Tick, Sub()
                                         For Each f In Application.OpenForms.OfType(Of FrmVerificacaoCNH).ToList()
                                             avisos += 1
                                             listados.AddRange(f.lv.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
                                             f.Close()
                                         Next
                                     End Sub
            relogio.Start()
            Using frm As New frmPrincipal
                ' Only DIEGO exists here, with a zero date, so this call must open no alert.
                frm.VerificarValidadeCNH()
                Exec("INSERT INTO colaborador (id, nome, cnh, categoria, dataVencimento) VALUES " &
                     "(1, 'ANA', '111', 'B', '" & Format(Today.AddDays(10), "yyyy-MM-dd") & "'), (2, 'BRUNO', '222', 'D', '" & Format(Today.AddMonths(3), "yyyy-MM-dd") & "'), (3, 'CARLA', NULL, NULL, NULL)")
                ' ANA expires in 10 days, inside one month. BRUNO expires in 3 months and CARLA
                ' has no licence, so only ANA should be listed.
                frm.VerificarValidadeCNH()
            End Using
        End Using
        ' A count of 1 proves the first call opened nothing and the second opened exactly one
        ' window.
        Assert.Equal(1, avisos)
        Assert.Equal({"ANA"}, listados.ToArray())
    End Sub

End Class
