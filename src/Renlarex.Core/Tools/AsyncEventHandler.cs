/*
 * Event handler delegates that return a Task, so whoever raises the event can await each handler.
 */
using System;
using System.Threading.Tasks;

namespace Renlarex.Core.Tools
{
    public delegate Task AsyncEventHandler(object sender, EventArgs e);

    public delegate Task AsyncEventHandler<in TEventArgs>(object sender, TEventArgs e) where TEventArgs : EventArgs;
}
