Public Class LicenceTests
  ' The splash's licence object: SRFactory loads SoftwareRegistration (006) by reflection.
  Private Shared Function SoftReg() As SellaVia.SoftReg.IHDSoftReg
    Return SellaVia.SoftReg.SRFactory.SoftReg("1C1", "Bologna")
  End Function

  Private Shared Sub DeleteSettingsFile()
    SellaVia.Setting.Load("")
    File.Delete(SellaVia.Setting.m_FileName)
    SellaVia.Setting.Load("")
  End Sub

  <Fact>
  Public Sub FactoryLoadsSoftwareRegistrationBesideItself()
    Dim reg As SellaVia.SoftReg.IHDSoftReg = SoftReg()
    Assert.NotNull(reg)
    Assert.Equal("SellaVia.SoftReg.Function.SoftwareRegistration", reg.GetType().FullName)
    Assert.Equal(Path.GetDirectoryName(GetType(SellaVia.SoftReg.SRFactory).Assembly.Location), Path.GetDirectoryName(reg.GetType().Assembly.Location))
  End Sub

  ' The drive serial comes from the volume stand-in (not 0), the same on every call.
  <Fact>
  Public Sub RequestKeyIsStable()
    Dim key As String = SoftReg().Requestkey
    Assert.Equal(key, SoftReg().Requestkey)
    Assert.Matches("^[0-9A-F]{4}-[0-9A-F]{4}-1C1[0-9A-Z]$", key)
    Assert.False(key.StartsWith("0000-0000"))
  End Sub

  ' First start: the code stores its own demo key, valid until today + waiting period (3) + 1.
  <Fact>
  Public Sub FreshSettingsStartTheDemo()
    Dim reg As SellaVia.SoftReg.IHDSoftReg = SoftReg()
    DeleteSettingsFile()
    Assert.True(reg.CheckFromSettings())
    Assert.True(reg.IsDemoVersion)
    Assert.Equal(3, reg.RemainingTerm)
    Assert.Equal(Date.Today.AddDays(4), reg.ExpirationDate)
    SellaVia.Setting.Load("")
    Assert.Equal(reg.Answerkey, SellaVia.Setting.GetValue("ProductKey", "AnswerKey", reg.Requestkey, ""))
  End Sub

  ' A wrong key stored under the request key is not valid, and no demo replaces it.
  <Fact>
  Public Sub InvalidStoredKeyIsNotOk()
    Dim reg As SellaVia.SoftReg.IHDSoftReg = SoftReg()
    SellaVia.Setting.Load("")
    SellaVia.Setting.SetValue("ProductKey", "AnswerKey", reg.Requestkey, "0000-0000")
    SellaVia.Setting.Save()
    Assert.False(reg.CheckFromSettings())
    Assert.False(reg.IsDemoVersion)
  End Sub

  ' A wrong key from an older file (no request key) moves under the request key and turns back to the demo.
  <Fact>
  Public Sub WrongLegacyKeyTurnsBackToTheDemo()
    Dim reg As SellaVia.SoftReg.IHDSoftReg = SoftReg()
    DeleteSettingsFile()
    SellaVia.Setting.SetValue("ProductKey", "AnswerKey", "0000-0000")
    SellaVia.Setting.Save()
    Assert.True(reg.CheckFromSettings())
    Assert.True(reg.IsDemoVersion)
    SellaVia.Setting.Load("")
    Assert.Equal("", SellaVia.Setting.GetValue("ProductKey", "AnswerKey", ""))
  End Sub
End Class
