/*
 * Plain data record pairing an event name with an integer position.
 */
using System;
using System.Windows.Forms;
using Dundas.Charting.WinControl;
using System.Drawing.Drawing2D;
using static System.Math;

namespace TordaNo
{
    /// <summary>
    /// Fields are public and mutable; assigning the struct copies both fields.
    /// </summary>
    public struct MyDGV_KEMIOMap
    {
        public string EventName;
        public int EventPosition;
    }
};
