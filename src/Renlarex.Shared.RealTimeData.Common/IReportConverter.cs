/*
 * Execute returns a ReportPart for a partner id, package id and group name; two events carry
 * ReportPart arguments.
 */
using System;

namespace Renlarex.Shared.RealTimeData.Common
{
    public interface IReportConverter
    {
        ReportPart Execute(string partnerId, string packageId, string groupName);

        event EventHandler<EventArgs<ReportPart>> OnValidateKey;
        event EventHandler<EventArgs<ReportPart>> OnValidate;
    }
}
