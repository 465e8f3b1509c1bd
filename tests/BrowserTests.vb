Imports OpenQA.Selenium
Imports OpenQA.Selenium.Chrome
Imports OpenQA.Selenium.Support.UI
Imports Xunit

''' <summary>
''' The page's client script, Script/Message.js, in Debian's Chromium: the way a user runs the page.
''' </summary>
Public Class BrowserTests

    <Fact>
    Public Sub EnterLooksUpSaveWithYesAndDeleteShowTheirMessagesAndCloseClosesTheWindow()
        ' AddPatient also deletes any stored message, so the run starts with the patient having
        ' none.
        Db.AddPatient("0000000201")
        Dim options As New ChromeOptions With {.BinaryLocation = "/usr/bin/chromium"}
        options.AddArguments("--headless", "--no-sandbox", "--disable-gpu", "--no-first-run", "--disable-background-networking", "--disable-component-update", "--disable-sync")
        Using driver As New ChromeDriver(ChromeDriverService.CreateDefaultService("/usr/bin", "chromedriver"), options)
            Dim wait As New WebDriverWait(driver, TimeSpan.FromSeconds(10))
            ' Lookups and saves rewrite parts of the page, so an element found a moment earlier
            ' can go stale; the waits retry instead of failing.
            wait.IgnoreExceptionTypes(GetType(StaleElementReferenceException))
            Dim messageIs = Sub(text As String) wait.Until(Function(d) d.FindElement(By.Id("divMessage")).Text = text)
            driver.Navigate().GoToUrl(PageClient.Site & "/Login.ashx?UserCode=B1&HoCode=H1&ReturnUrl=" & PageClient.PagePath)

            ' A full page load would drop this window property, so finding it again shows that
            ' Enter looked the patient up without reloading.
            driver.ExecuteScript("window.notReloaded = true")
            driver.FindElement(By.Id("txtPid")).SendKeys("201" & Keys.Enter)
            wait.Until(Function(d) d.FindElement(By.Id("div_PtName")).Text = "Patient 0000000201")
            Assert.Equal(True, driver.ExecuteScript("return window.notReloaded"))
            driver.FindElement(By.Id("txtMessage")).SendKeys("from the browser")
            ' A lookup selects by index, 0 for a stored Y, so the later check that Y comes back
            ' also checks the order of the list items.
            driver.FindElement(By.CssSelector("#drpBlockActive option[value=Y]")).Click()
            driver.FindElement(By.Id("btnSave")).Click()
            messageIs("Info: Data saved successfully")

            ' A successful save empties the patient box, so the number is typed again.
            driver.FindElement(By.Id("txtPid")).SendKeys("201" & Keys.Enter)
            wait.Until(Function(d) d.FindElement(By.Id("txtMessage")).GetAttribute("value") = "from the browser")
            Assert.Equal("Y", driver.FindElement(By.Id("drpBlockActive")).GetAttribute("value"))
            driver.FindElement(By.Id("btnDelClint")).Click()
            Dim confirm As IAlert = wait.Until(Function(d) d.SwitchTo().Alert())
            Assert.Equal("Do you want to delete message ?", confirm.Text)
            confirm.Dismiss()
            ' Dismissing the confirm shows no message to wait for, so a fixed pause gives any
            ' request time before the row is checked.
            Threading.Thread.Sleep(1000)
            Assert.NotNull(Db.StoredMessage("0000000201"))
            driver.FindElement(By.Id("btnDelClint")).Click()
            wait.Until(Function(d) d.SwitchTo().Alert()).Accept()
            messageIs("Info: Message deleted")
            Assert.Null(Db.StoredMessage("0000000201"))

            Dim first As String = driver.CurrentWindowHandle
            ' The page is opened from script so that the close button's window.close is allowed to
            ' shut that window.
            driver.ExecuteScript("window.open(arguments[0], 'second')", PageClient.PagePath)
            driver.SwitchTo().Window(driver.WindowHandles.Single(Function(h) h <> first))
            wait.Until(Function(d) d.FindElements(By.Id("btnclose")).Count > 0)
            driver.FindElement(By.Id("btnclose")).Click()
            wait.Until(Function(d) d.WindowHandles.Count = 1)
        End Using
    End Sub

End Class
