Imports LanguageSelector = SellaVia.Telerik.WinForms.LanguageSelector.Common

''' <summary>
''' The class takes no constructor or fixture, so these calls need nothing loaded or registered
''' first.
''' </summary>
Public Class LanguageSelectorTests

    <Fact>
    Public Sub GetImage_GivesTheFlagOfACodeAndTheUnknownImageForAnEmptyCode()
        ' Both calls must return a Bitmap; the empty code must neither throw nor give Nothing.
        Assert.IsType(Of Bitmap)(LanguageSelector.GetImage("GB"))
        Assert.IsType(Of Bitmap)(LanguageSelector.GetImage(""))
    End Sub

    <Fact>
    Public Sub GetCountryNameEnglish_TakesTheCountryFromTheName()
        Assert.Equal("United Kingdom", LanguageSelector.GetCountryNameEnglish("en-GB"))
        ' A neutral code has no region, so the English language name is expected; ThrowsAny below
        ' also accepts subclasses of ArgumentException.
        Assert.Equal("German", LanguageSelector.GetCountryNameEnglish("de"))
        Assert.ThrowsAny(Of ArgumentException)(Function() LanguageSelector.GetCountryNameEnglish("xx-NOWHERE"))
    End Sub

End Class
