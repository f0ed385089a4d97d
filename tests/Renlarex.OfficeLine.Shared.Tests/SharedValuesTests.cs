/*
 * Checks that ParameterBag keeps each case-insensitive key under one type at a time, and that
 * ApplicationStateInfo counts errors and warnings and forwards entries to an attached parent until
 * detached. Also checks that an SMTP client with certificate checks on, created after one that
 * skips them, leaves the process-wide validation callback set.
 */
using System;
using Xunit;

namespace Renlarex.OfficeLine.Shared.Tests
{
    public class SharedValuesTests
    {
        [Fact]
        public void ParameterBagKeepsEachKeyUnderOneType()
        {
            var bag = new ParameterBag();
            Assert.True(bag.Empty());

            bag.StringValues["Key"] = "text";
            bag.IntegerValues["KEY"] = 5;

            // Writing 'KEY' as an integer replaced the string stored under 'Key', since keys
            // ignore case, so the key now has type Int32.
            Assert.Equal(TypeCode.Int32, bag.GetParameterType("key"));
            Assert.Equal(5, bag.IntegerValues["key"]);
            Assert.Single(bag.Keys);
            // Reading a key through the wrong type throws, and so does reading a missing key.
            Assert.Throws<ParameterBagTypException>(() => bag.StringValues["key"]);
            Assert.Throws<ParameterBagTypException>(() => bag.ObjectValues["missing"]);

            bag.RemoveParameter("key");
            Assert.False(bag.ExistParameter("key"));
        }

        [Fact]
        public void StateInfoCountsErrorsAndWarningsAndForwardsToParent()
        {
            var parent = new ApplicationStateInfo();
            var info = new ApplicationStateInfo();
            info.Attach(parent);

            info.AppendWarningWithSource(2000, "warn", "src");
            info.AppendError(1025, "Server '{0}'", "srv");
            info.AppendException(new OfficeLineException(1100, "boom"));

            // The appended exception counts as an error, giving two errors and one warning.
            Assert.Equal(2, info.NumberOfErrors);
            Assert.Equal(1, info.NumberOfWarnings);
            // The text is formatted with the extra argument: "Server '{0}'" with "srv" gives
            // "Server 'srv'".
            Assert.Equal("Server 'srv'", info.GetError(0).Description);
            Assert.Equal("boom", info.GetError(1).Description);
            // The parent received all three entries.
            Assert.Equal(3, parent.Count);

            info.Detach();
            info.AppendError(1030, "late");
            // After Detach, new entries stay with the child only.
            Assert.Equal(3, parent.Count);
        }

        [Fact]
        public void SmtpClientWithCheckedCertificatesKeepsTheSkipOfAnEarlierClient()
        {
            var before = System.Net.ServicePointManager.ServerCertificateValidationCallback;
            try
            {
                using (new SmtpClient("mail.example.local", 25, true, false, "", "", true))
                using (new SmtpClient("mail.example.local", 25, true, false, "", "", false))
                {
                    Assert.NotNull(System.Net.ServicePointManager.ServerCertificateValidationCallback);
                }
            }
            finally
            {
                // The callback is global to the process, so it is restored for other tests.
                System.Net.ServicePointManager.ServerCertificateValidationCallback = before;
            }
        }
    }
}
