/*
 * Exception that carries a Diagnoses set and takes its Message and StackTrace from the first
 * diagnosis, not from the base constructor's text. Both constructors guarantee a non-null
 * DiagnosesInfo whose array has a non-null first element.
 */
using System;

namespace Renlarex.Shared.ReportViewerControl
{
    [Serializable]
    public class DiagnosesException : Exception
    {
        #region Public Properties

        public Diagnoses DiagnosesInfo { get; set; }

        public Diagnosis FirstDiagnosisInfo { get; set; }

        #endregion

        #region Constructors

        /// <summary>
        /// A null argument, a null or empty array and a null first element are each replaced by new
        /// objects, so FirstDiagnosisInfo is never null afterwards.
        /// </summary>
        public DiagnosesException(Diagnoses diagnoses)
            : base("DummyMessage")
        {
            DiagnosesInfo = diagnoses ?? new Diagnoses();

            if (DiagnosesInfo.diagnosis == null || DiagnosesInfo.diagnosis.Length < 1)
            {
                DiagnosesInfo.diagnosis = new Diagnosis[1];
            }
            if (DiagnosesInfo.diagnosis[0] == null)
            {
                DiagnosesInfo.diagnosis[0] = new Diagnosis();
            }
            if (DiagnosesInfo.diagnosis.Length > 0)
            {
                FirstDiagnosisInfo = DiagnosesInfo.diagnosis[0];
            }
            this._message = FirstDiagnosisInfo.message;
            this._stackTrace = FirstDiagnosisInfo.stackTrace;
        }

        public DiagnosesException(Diagnosis diagnosis)
            : base("DummyMessage")
        {
            FirstDiagnosisInfo = diagnosis ?? new Diagnosis();
            DiagnosesInfo = new Diagnoses
            {
                diagnosis = new []{FirstDiagnosisInfo},
            };
            this._message = FirstDiagnosisInfo.message;
            this._stackTrace = FirstDiagnosisInfo.stackTrace;
        }

        #endregion

private readonly string _stackTrace;

/// <summary>
/// Returns the stack trace copied from the diagnosis, not the one recorded where this exception is
/// thrown.
/// </summary>
public override string StackTrace
{
    get { return _stackTrace; }
}

private readonly string _message;

public override string Message
{
    get { return _message; }
}
    }
}
