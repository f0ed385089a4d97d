/*
 * Carries a mandant, period and mode to an event handler and returns a rate through the settable
 * Value, which starts at 1, so an unhandled event yields 1.
 */
namespace Renlarex.OfficeLine.Engine
{
	using System;

    public class QueryRateEventArgs : EventArgs
	{
		private short _mandantId;
		private int _periode;
		private short _mode;
		private double _value;

		public QueryRateEventArgs(short mandantId, int periode, short mode)
		{
			this._mandantId = mandantId;
			this._periode = periode;
			this._mode = mode;
			this._value = 1;	// Kurs=1 als Vorgabe in den Szenarien
		}

		public short MandantId
		{
			get { return this._mandantId; }
		}

		public int Periode
		{
			get { return this._periode; }
		}

		public short Mode
		{
			get { return this._mode; }
		}

		public double Value
		{
			get { return this._value; }
			set { this._value = value; }
		}
	}
}
