Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' Le démarrage comme le fait l'utilisateur : la fenêtre s'ouvre (Hard_Reset), le modèle est choisi,
' le clic sur l'image de lancement charge les ROM (LoadROM) et fait tourner la machine (Run_Hector)
' jusqu'à la fermeture de la fenêtre, qui garde le modèle choisi.
Public Class DemarrageTests

    <Fact>
    Public Sub Lancement_jusqu_a_la_banniere_puis_fermeture()
        ' Les ROM de remplacement et keyboard.ini sont à côté des tests (stubs/build.sh)
        IO.Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
        Dim mp As Object = GetType(Global.Hector.MainForm).Assembly.GetType("Hector.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim Forme As Global.Hector.MainForm = mp.GetType().GetProperty("MainForm").GetValue(mp)
        Forme.Show()
        Forme.RadioButtonHRX.Checked = True
        Forme.PanelLancement.Visible = True ' comme au premier lancement du programme

        Dim Fermeture As New Timer With {.Interval = 1500}
        AddHandler Fermeture.Tick, Sub()
                                       Fermeture.Stop()
                                       Forme.Quitting = True
                                   End Sub
        Fermeture.Start()
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Forme.PictureBoxLancement, {EventArgs.Empty})

        Assert.False(Forme.PanelLancement.Visible)
        ' La bannière du remplaçant de ROM : le "H" en haut à gauche de la page vidéo
        Assert.Equal(1, Global.Hector.Hector.ActivVideoPage)
        Assert.Equal(&H8, Global.Hector.Hector.mem_H(&HC202))

        Forme.Close()
        Assert.Equal(1, Global.Hector.My.MySettings.Default.Choix_Machine)
    End Sub
End Class
