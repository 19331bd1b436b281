/*
 * Runs the host example's commands through StandIns.Host and checks what they print, and calls
 * IsNavFinalized directly. All tests share one database and service, so tests that change rows or
 * settings restore them in finally blocks.
 */
using System;
using System.Collections.Generic;
using Xunit;

namespace OnlineInvoice.Tests
{
    /// <summary>
    /// What the host calls (settings, token, tax number, IsToUpload, invoice XML, status) and the rules of IsNavFinalized
    /// </summary>
    public class ModuleTests
    {
        [Fact]
        public void SettingsChooseTestOrLiveCredentials()
        {
            StandIns.Product("SG");
            try
            {
                // Live mode must load the live login and the VAT limit of 100 given to the
                // settings command, and the token must be 48 lowercase hex characters.
                StandIns.Settings("eles", StandIns.Password);
                SettingsValue settings = new SettingsValue();
                settings.Load();
                Assert.False(settings.TestUsed);
                Assert.Equal(StandIns.Login, settings.ElesTechnFelhasznalo);
                Assert.Equal(100m, settings.VatValueLimit);
                Assert.Matches("^[0-9a-f]{48}$", StandIns.Host("token"));
                Assert.False(OnlineSzamla.Utils.tesztUsed);
                // A wrong password must come back as the INVALID_SECURITY_USER error instead of a
                // token.
                StandIns.Settings("eles", "rossz");
                Assert.Contains("INVALID_SECURITY_USER", StandIns.Host("token"));
            }
            finally
            {
                // Restores test mode even on failure; the checks after it show that
                // Utils.tesztUsed follows the mode.
                StandIns.Settings("teszt", StandIns.Password);
            }
            Assert.Matches("^[0-9a-f]{48}$", StandIns.Host("token"));
            Assert.True(OnlineSzamla.Utils.tesztUsed);
        }

        [Fact]
        public void CheckTaxNumberAsksTheService()
        {
            StandIns.Product("SG");
            Assert.Equal("0", StandIns.Host("taxnumber", "87654321-2-13"));
            // The same two tax numbers recur below: the first prints 0 here, and the second prints
            // -1 here and -11 in istoupload.
            Assert.Equal("-1", StandIns.Host("taxnumber", "27182810-2-43"));
        }

        [Fact]
        public void IsToUploadRefusals()
        {
            StandIns.Product("SG");
            // Each refusal is pinned to its code: empty tax number -10, the refused tax number
            // -11, unknown Id 999 -5, invoice 102 -1, and 103 with the accepted number 0.
            Assert.Equal("-10", StandIns.Host("istoupload", "103", ""));
            Assert.Equal("-11", StandIns.Host("istoupload", "103", "27182810-2-43"));
            Assert.Equal("-5", StandIns.Host("istoupload", "999", "87654321-2-13"));
            Assert.Equal("-1", StandIns.Host("istoupload", "102", "87654321-2-13"));
            Assert.Equal("0", StandIns.Host("istoupload", "103", "87654321-2-13"));
        }

        [Fact]
        public void InvoiceXmlOfAForeignCurrencyInvoice()
        {
            StandIns.Product("CX");
            string xml = StandIns.Host("xml", "402");
            // The HUF sums are equal at line, rate and invoice level: 98875.00 × 0.27 = 26696.25
            // VAT, and adding the net gives 125571.25 gross.
            foreach (string amount in new[] { "lineNetAmountHUF>98875.00<", "lineVatAmountHUF>26696.25<", "lineGrossAmountNormalHUF>125571.25<",
                                              "vatRateNetAmountHUF>98875.00<", "vatRateVatAmountHUF>26696.25<", "vatRateGrossAmountHUF>125571.25<",
                                              "invoiceNetAmountHUF>98875.00<", "invoiceVatAmountHUF>26696.25<", "invoiceGrossAmountHUF>125571.25<",
                                              "<productCodeValue>6202</productCodeValue>" })
                Assert.Contains(amount, xml);
        }

        [Theory]
        [InlineData("SG", 100)]
        [InlineData("MP", 200)]
        [InlineData("KH", 300)]
        [InlineData("CX", 400)]
        public void InvoiceXmlOfASecondModificationOfTheSameInvoice(string pProduct, int pIds)
        {
            StandIns.Product(pProduct);
            string reference = "UPDATE " + pProduct + "_Szamla SET EredetiSzamlaszam = @p0 WHERE Id = @p1";
            StandIns.Execute(reference, pProduct + "-2025/0001", pIds + 5);
            try
            {
                // Expects pIds+4 to count 1 and pIds+5 to count 2 once it shares that
                // EredetiSzamlaszam, since ModificationIndex counts rows with that number and an
                // Id not above their own.
                Assert.Contains("<modificationIndex>1</modificationIndex>", StandIns.Host("xml", (pIds + 4).ToString(), "STORNO"));
                Assert.Contains("<modificationIndex>2</modificationIndex>", StandIns.Host("xml", (pIds + 5).ToString(), "MODIFY"));
            }
            finally
            {
                StandIns.Execute(reference, DBNull.Value, pIds + 5);
            }
        }

        [Fact]
        public void InvoiceXmlOfALineWithACategoryAndNoProductCode()
        {
            StandIns.Product("SG");
            // A line with a szj value but no product code number must still appear by its
            // description.
            StandIns.Execute("INSERT INTO sg_szamlatetel (szamlaid, szjszam, szj, megnevezes, mennyiseg, megys, egysegar, netto, afakulcs, afa, brutto) " +
                             "VALUES (@p0, NULL, 'vtsz', 'Kiszállás', 1, 'alkalom', 0, 0, 27, 0, 0)", 105);
            try
            {
                Assert.Contains("<lineDescription>Kiszállás</lineDescription>", StandIns.Host("xml", "105"));
            }
            finally
            {
                // Deletes only the inserted line, picked out by its null szjszam.
                StandIns.Execute("DELETE FROM sg_szamlatetel WHERE szamlaid = @p0 AND szjszam IS NULL", 105);
            }
        }

        [Fact]
        public void IsNavFinalizedRefusals()
        {
            // Queuing 205 first marks it as already uploaded, which the -2 expected for it depends
            // on.
            StandIns.Queue("MP", 205, "MP-2025/0005");
            List<string> messages = new List<string>();
            StandIns.Answering(() =>
            {
                foreach (string[] invoice in new[] { new[] { "202", "24680132-2-42" }, new[] { "203", "27182810-2-43" }, new[] { "205", "87654321-2-13" }, new[] { "999", "87654321-2-13" } })
                {
                    string message;
                    // Answering clicks Yes on every message box the call opens, so a refusal can't
                    // block the test.
                    int result = CreateOnlineInvoiceToNav.IsNavFinalized(int.Parse(invoice[0]), 1, "MP", "Vevő", StandIns.Product("MP"), invoice[1], out message, 0);
                    messages.Add(result + " " + message);
                }
            });
            Assert.Equal(new[] { "-1 Nem kell feltölteni, mert ÁFA kisebb a kötelező értéknél", "-6 Hibás vagy hiányzó vevő adószám",
                                 "-2 Korábban már megtörtént a számla feltöltése", "-5 Hibás belső azonosító (SzamlaId)" }, messages);
        }
    }
}
