Imports OpenQA.Selenium
Imports OpenQA.Selenium.Chrome
Imports OpenQA.Selenium.Support.UI

' Headless Chromium on the SSI page of one patient.
Public Class Browser
    Implements IDisposable
    Public ReadOnly Driver As ChromeDriver

    Public Sub New(page As SsiPage)
        Dim options As New ChromeOptions With {.BinaryLocation = "/usr/bin/chromium"}
        options.AddArguments("--headless", "--no-sandbox", "--disable-gpu", "--disable-quic", "--no-first-run",
                             "--disable-background-networking", "--disable-component-update", "--disable-sync", "--window-size=1400,1000")
        options.SetLoggingPreference(LogType.Browser, LogLevel.All)
        Driver = New ChromeDriver(ChromeDriverService.CreateDefaultService("/usr/bin", "chromedriver"), options)
        Driver.Navigate().GoToUrl(page.Url)
    End Sub

    Public Function Find(css As String) As IWebElement
        Return Driver.FindElement(By.CssSelector(css))
    End Function

    Public Function Value(id As String) As String
        Return Driver.FindElement(By.Id(id)).GetDomProperty("value")
    End Function

    ' Retries while the UpdatePanel swaps the form: the element is gone, or reading its text fails inside Selenium.
    Public Sub WaitUntil(condition As Func(Of Boolean))
        Dim wait As New WebDriverWait(Driver, TimeSpan.FromSeconds(10))
        wait.IgnoreExceptionTypes(GetType(WebDriverException), GetType(NullReferenceException))
        wait.Until(Function(d) condition())
    End Sub

    ' Types part of a name in SURGICAL PROCEDURE and chooses the first surgery of the grid.
    Public Sub ChooseProcedure(text As String)
        Find("#txtProcedure").Clear()
        Find("#txtProcedure").SendKeys(text)
        WaitUntil(Function() Find("#divLookupGrid tr").Displayed)
        Find("#divLookupGrid tr").Click()
    End Sub

    ' Opens the date-time picker of the input, picks that day of the month it shows and that hour
    ' of its time list (clicked by script, as the list shows only a few hours at a time),
    ' then clicks elsewhere.
    Public Sub PickDate(id As String, day As Integer, hour As Integer)
        Find("#" & id).Click()
        WaitUntil(Function() Driver.FindElements(By.CssSelector(".xdsoft_datetimepicker")).Any(Function(e) e.Displayed))
        Dim picker = Driver.FindElements(By.CssSelector(".xdsoft_datetimepicker")).First(Function(e) e.Displayed)
        picker.FindElement(By.CssSelector("td.xdsoft_date:not(.xdsoft_other_month)[data-date='" & day & "']")).Click()
        WaitUntil(Function()
                      Driver.ExecuteScript("arguments[0].click();", picker.FindElement(By.CssSelector(".xdsoft_time[data-hour='" & hour & "']")))
                      Return True
                  End Function)
        Find("body").Click()
    End Sub

    ' Clicks Save and answers the print prompt that follows a good save.
    Public Function Save(Optional print As Boolean = False) As String
        Dim before = Find("#divErrorMessage").Text
        Find("#btnSave").Click()
        WaitUntil(Function()
                      Try
                          Dim alert = Driver.SwitchTo().Alert()
                          If print Then alert.Accept() Else alert.Dismiss()
                      Catch ex As NoAlertPresentException
                      End Try
                      Return If(Find("#divErrorMessage").Text, before) <> before
                  End Function)
        Return Find("#divErrorMessage").Text
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Driver.Quit()
    End Sub
End Class
