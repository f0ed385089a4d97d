/*
 * Checks currency conversion, sales-tax calculation, period arithmetic and address formatting of
 * the engine on values built in memory. Managers are created with
 * FormatterServices.GetUninitializedObject, which skips their constructors. Their private fields
 * are then filled through Set, including the loaded flags, so each test runs on exactly the
 * currencies, tax codes and settings it puts there.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using System.Runtime.Serialization;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Shared;
using Xunit;

namespace Renlarex.OfficeLine.Engine.Tests
{
    /// <summary>
    /// The engine's calculation rules on given values. Company settings are put into the settings
    /// cache of a PropertyManager as if they had been read from the company database.
    /// </summary>
    public class EngineRulesTests
    {
        private const BindingFlags Any = BindingFlags.Instance | BindingFlags.Static | BindingFlags.NonPublic | BindingFlags.Public;

        /// <summary>
        /// GetField returns null for a renamed or missing field, so the call then throws
        /// NullReferenceException and the test fails during setup.
        /// </summary>
        private static void Set(object target, string field, object value)
        {
            target.GetType().GetField(field, Any).SetValue(target, value);
        }

        /// <summary>
        /// Takes alternating int property ids and string values; an odd count makes idAndValue[i +
        /// 1] throw IndexOutOfRangeException. Each pair becomes one MandantenItem of type Vnt in
        /// the property cache.
        /// </summary>
        private static PropertyManager Settings(params object[] idAndValue)
        {
            var manager = (PropertyManager)FormatterServices.GetUninitializedObject(typeof(PropertyManager));
            var all = (PropertiesAllUsers)FormatterServices.GetUninitializedObject(typeof(PropertiesAllUsers));
            var rows = new MandantenSet();
            for (int i = 0; i < idAndValue.Length; i += 2)
            {
                rows.Add(new MandantenItem((int)idAndValue[i], 0, 1, "*") { Wert = (string)idAndValue[i + 1], Typ = (short)MandantPropertyType.Vnt });
            }

            Set(all, "_mandantId", (short)1);
            Set(all, "_parent", manager);
            Set(all, "_loaded", true);
            Set(all, "_mandantPropertyCache", rows);
            Set(all, "_notExistingMandantenItems", new Dictionary<string, bool>());
            // FirstLevelCache is a private nested type, so Activator creates it with nonPublic set
            // to true.
            Set(all, "_firstLevelCache", Activator.CreateInstance(typeof(PropertiesAllUsers).GetNestedType("FirstLevelCache", Any), true));
            Set(manager, "_propertiesAllUsers", all);
            return manager;
        }

        private static Waehrung Currency(string wkz, int beitritt = 0, double umrechnung = 0)
        {
            var item = new WaehrungenItem(wkz) { Nks = 2, Rundung = 0.01m, Umrechnung = umrechnung, Bezug = 1, BezugEUR = 1 };
            return new Waehrung(null, item, 0, beitritt);
        }

        private static Waehrung[] Currencies()
        {
            // DEM carries the join period 1999001 and the fixed factor 1.95583. EUR is set as both
            // the company currency and the euro currency of all three.
            var all = new[] { Currency("EUR"), Currency("CHF"), Currency("DEM", 1999001, 1.95583) };
            foreach (var w in all)
            {
                w.SetWaehrungMandant(all[0]);
                w.SetWaehrungEUR(all[0]);
            }

            return all;
        }

        [Fact]
        public void ForeignCurrencyIsConvertedWithTheGivenRateBothWays()
        {
            var c = Currencies();
            // 100 / 1.2 = 83.333, which rounds to 83.33. Back again, 83.33 × 1.2 = 99.996, which
            // rounds to 100.00.
            Assert.Equal(83.33m, c[1].CalculateBetrag(1, 2020001, 100m, 1.2, c[0]));
            Assert.Equal(100.00m, c[0].CalculateBetrag(1, 2020001, 83.33m, 1.2, c[1]));
        }

        [Fact]
        public void JoinedCurrencyUsesItsFixedEuroFactorAndNoRate()
        {
            var c = Currencies();
            // Period 2002001 lies after DEM's join at 1999001, so the fixed factor applies and the
            // rate 0 goes unused. 100 × 1.95583 = 195.583 rounds to 195.58, and 195.583 / 1.95583
            // = 100.
            Assert.Equal(195.58m, c[2].CalculateBetrag(1, 2002001, 100m, 0, c[0]));
            Assert.Equal(100.00m, c[0].CalculateBetrag(1, 2002001, 195.583m, 0, c[2]));
            // Before it joined, the currency is foreign and needs a rate like any other.
            Assert.Equal(50.00m, c[2].CalculateBetrag(1, 1998001, 100m, 2.0, c[0]));
        }

        [Fact]
        public void RunningConversionKeepsTheRoundedTotal()
        {
            var c = Currencies();
            var conversion = new WaehrungUmrechnung(c[0], c[1], 1, 2020001, 3.0);
            // Each part is the rounded running total minus the parts before it. 3.333 rounds to
            // 3.33. 6.667 rounds to 6.67, giving 3.34. 10.000 rounds to 10.00, giving 3.33. The
            // parts add up to exactly 10.00.
            var parts = new[] { conversion.Calculate(10m), conversion.Calculate(10m), conversion.Calculate(10m) };
            Assert.Equal(new[] { 3.33m, 3.34m, 3.33m }, parts);
        }

        private static Umsatzsteuer Tax(short berechnung)
        {
            var tax = new Umsatzsteuer(new SteuertabelleItem(1) { Steuersatz = 19m, Steuerberechnung = berechnung }, null);
            tax.SetWaehrung(Currencies()[0]);
            return tax;
        }

        [Fact]
        public void TaxFromGrossAndFromNetFollowTheCalculationMode()
        {
            Assert.Equal(19.00m, Tax(0).GetSteuerBrutto(119m, 0));
            Assert.Equal(19.00m, Tax(0).GetSteuerNetto(100m, 0));
            Assert.Equal(19.00m, Tax(1).GetSteuerBrutto(100m, 0));
            // With the rate at 19, mode 1 returns 19 from 100 through GetSteuerBrutto, but 100 ×
            // 19 / 81 = 23.456 → 23.46 through GetSteuerNetto. Mode 2 returns 0 from
            // GetSteuerNetto unless the third argument is true.
            Assert.Equal(23.46m, Tax(1).GetSteuerNetto(100m, 0));
            Assert.Equal(0m, Tax(2).GetSteuerNetto(100m, 0));
            Assert.Equal(19.00m, Tax(2).GetSteuerNetto(100m, 0, true));
            // An unknown mode is refused; the message comes from the engine's resources.
            var error = Assert.Throws<UmsatzsteuerCalculationException>(() => Tax(9).GetSteuerBrutto(119m, 0));
            Assert.Contains("Berechnungs-Fehler", error.Message);
        }

        [Fact]
        public void ACodeWithAStartAndNoReplacementKeepsItsOwnRateBeforeTheStart()
        {
            var tax = Tax(0);
            // The private start period is set directly, and period 2019012 lies before it.
            Set(tax, "_gueltigAbPeriode", 2020001);

            Assert.Equal((short)1, tax.GetSteuercode(2019012, 2019012));
            Assert.Equal(19.00m, tax.GetSteuerNetto(100m, 2019012));
        }

        private static WaehrungsManager CurrencyManager(Waehrung[] c)
        {
            var manager = (WaehrungsManager)FormatterServices.GetUninitializedObject(typeof(WaehrungsManager));
            var loaded = new WaehrungCollection();
            foreach (var w in c)
            {
                loaded.Add(w);
            }

            // These are the fields the manager's lookups read; _loaded is set true as it would be
            // after a load.
            Set(manager, "_waehrungen", loaded);
            Set(manager, "_waehrungEUR", c[0]);
            Set(manager, "_waehrungMandant", c[0]);
            Set(manager, "_loaded", true);
            return manager;
        }

        [Fact]
        public void AnUnknownCurrencyIsRefusedNamingItsCode()
        {
            var manager = CurrencyManager(Currencies());

            var error = Assert.Throws<WaehrungNotFoundException>(() => manager.GetWaehrung("XYZ"));
            Assert.Contains("XYZ", error.Message);
        }

        [Fact]
        public void EachCallerKeepsTheCurrencyItFetchedTheTaxCodeIn()
        {
            var c = Currencies();
            var manager = (UmsatzsteuerManager)FormatterServices.GetUninitializedObject(typeof(UmsatzsteuerManager));
            Set(manager, "_umsatzsteuerCollection", new UmsatzsteuerCollection { { 1, Tax(0) } });
            Set(manager, "_waehrungsManager", CurrencyManager(c));
            Set(manager, "_loaded", true);

            var inEuro = manager.GetUmsatzsteuer(1, "EUR");
            var inFranc = manager.GetUmsatzsteuer(1, "CHF");

            // Both lookups are checked after both calls, so the CHF lookup did not change the
            // currency of the object returned for EUR.
            Assert.Same(c[0], inEuro.Waehrung);
            Assert.Same(c[1], inFranc.Waehrung);
        }

        [Fact]
        public void PeriodsAreAddedAndCountedAcrossYears()
        {
            var periods = (PeriodenManager)FormatterServices.GetUninitializedObject(typeof(PeriodenManager));
            Set(periods, "_propertyManager", Settings(PropertyIds.AnzahlPerioden, "12"));

            // With 12 periods, 2020010 + 4 reaches period 14 and wraps to 2021002. 2020003 − 5
            // reaches period −2, which is 2019010. From 2020011 to 2021002 the difference counts
            // 2020012, 2021001 and 2021002.
            Assert.Equal(2020012, periods.PeriodeAdd(2, 2020010, true));
            Assert.Equal(2021002, periods.PeriodeAdd(4, 2020010, true));
            Assert.Equal(2019010, periods.PeriodeAdd(-5, 2020003, true));
            Assert.Equal(2019012, periods.PeriodeAdd(-3, 2020003, true));
            Assert.Equal(3, periods.PeriodeDiff(2020011, 2021002, true));
        }

        [Fact]
        public void AddressIsFormattedByTheDefaultMaskAndShortenedByRowFlags()
        {
            var formatter = new AdresseFormatter(null, Settings(PropertyIds.MandantLaenderkennzeichen, "D"));
            // GetDefaultMaskString and the AdresseMask constructor are not public, so both are
            // reached through reflection.
            string mask = (string)typeof(AdresseMask).GetMethod("GetDefaultMaskString", Any).Invoke(null, null);
            Set(formatter, "_currentMask", Activator.CreateInstance(typeof(AdresseMask), Any, null, new object[] { mask, "D" }, null));
            Set(formatter, "_currentCountryDescription", "Deutschland");

            string Format(short rows) => formatter.Format(rows, "Firma", "Muster GmbH", "", "", "", "Hauptstr. 1", "D", "12345", "Berlin", false);

            var nl = Environment.NewLine;
            Assert.Equal("Firma" + nl + "Muster GmbH" + nl + "Hauptstr. 1" + nl + "12345 BERLIN" + nl + "DEUTSCHLAND", Format(5));
            // The result for 4 lacks only the first line of the result for 5. In both results the
            // city and the country come out in capitals.
            Assert.Equal("Muster GmbH" + nl + "Hauptstr. 1" + nl + "12345 BERLIN" + nl + "DEUTSCHLAND", Format(4));
        }
    }
}
