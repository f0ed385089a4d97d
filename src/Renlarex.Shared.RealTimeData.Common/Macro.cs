using System;
using System.Reflection;

using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Utilities;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// <para>
    /// Represents a macro.
    /// </para>
    /// </summary>
    [MetadataType]
    public class Macro : MetadataElement
    {
        #region Fields

        /// <summary>
        /// The key elements
        /// </summary>
        private static readonly string[] _keyElements = new string[] { "Command" };

        #endregion Fields

        #region Constructors

        /// <summary>
        /// Creates a new instance of the Macro class.
        /// </summary>
        public Macro()
        {
            // Command defaults to None and Inactive to false, so a new macro does nothing and is
            // enabled.
            Fill( "Command", Enumerations.MacroCommand.None );
            Fill( "Inactive", false );
            SetKeyElements( _keyElements );
        }

        /// <summary>
        /// Creates a new instance of the Macro class.
        /// </summary>
        /// <param name="capacity">The capacity of the <see cref="MemberProperties"/>.</param>
        /// <param name="childrenCapacity">The capacity of the <see cref="MemberChildren"/>.</param>
        public Macro( int capacity, int childrenCapacity )
            : base( capacity, childrenCapacity )
        {
            Fill( "Command", Enumerations.MacroCommand.None );
            Fill( "Inactive", false );
            SetKeyElements( _keyElements );
        }

        /// <summary>
        /// <para>
        /// Creates a new instance of the Macro class.
        /// </para>
        /// </summary>
        /// <param name="container">
        /// <para>The <see cref="IDataContainerElement"/> of observable data.</para>
        /// </param>
        public Macro( IDataContainerElement container )
            : base( container )
        {
            // No defaults are filled here, so the values come from the container passed in.
            SetKeyElements( _keyElements );
        }

        /// <summary>
        /// Creates a new instance of the Macro class.
        /// </summary>
        /// <param name="command"></param>
        /// <param name="parameters"></param>
        public Macro( Enumerations.MacroCommand command, params string[] parameters )
        {
            // Command and Inactive are not filled in this constructor, unlike the other
            // parameterless paths; Command is set just below.
            SetKeyElements( _keyElements );

            Command = command;

            // Parameters are numbered from 1, not 0. For example, ("a", "b") gives Index 1 = "a"
            // and Index 2 = "b".
            var i = 0;
            // If the parameters array is null, this loop throws NullReferenceException.
            foreach ( var p in parameters )
            {
                i++;
                Parameters.Add( new IndexedValue
                                {
                                    Index = i,
                                    Value = p
                                } );
            }
        }

        #endregion Constructors

        #region Properties

        /// <summary>
        /// Gets or sets a value indicating whether this instance is inactive.
        /// </summary>
        /// <value>
        /// <c>true</c> if this instance is inactive; otherwise, <c>false</c>.
        /// </value>
        [MetadataProperty]
        public bool Inactive
        {
            get { return GetValue<bool>( "Inactive" ); }
            set { this[ "Inactive" ] = value; }
        }

        /// <summary>
        /// Gets or sets the command.
        /// </summary>
        /// <value>
        /// The command.
        /// </value>
        [MetadataProperty( DefaultValue = Enumerations.MacroCommand.None )]
        public Enumerations.MacroCommand Command
        {
            get { return GetValue<Enumerations.MacroCommand>( "Command" ); }
            set
            {
                this[ "Command" ] = value;
                // Command is the key element, so the key must be recomputed after it changes.
                OnKeyChanged();
            }
        }

        /// <summary>
        /// Gets or sets the parameters.
        /// </summary>
        /// <value>
        /// The parameters.
        /// </value>
        [MetadataProperty]
        public IndexedList Parameters
        {
            get
            {
                // An empty IndexedList is created on first access, so Parameters.Add works on a
                // new macro.
                return GetChild( "Parameters",
                                   () =>
                                   {
                                       return new IndexedList();
                                   } );
            }
            set { SetChild( value, "Parameters" ); }
        }


        /// <summary>
        /// Gets or sets the name of the macro (e.g. "RecordSaved").
        /// </summary>
        [MetadataProperty]
        public string Name
        {
            get { return GetValue<string>( "Name" ); }
            set { this[ "Name" ] = value; }
        }

        /// <summary>
        /// Gets or sets the condition of the macro; null when the macro always runs.
        /// </summary>
        [MetadataProperty]
        public string Condition
        {
            get { return GetValue<string>( "Condition" ); }
            set { this[ "Condition" ] = value; }
        }

        #endregion Properties

        #region Methods

        /// <summary>
        /// Determines the localized name of a command.
        /// </summary>
        public string ComputeTranslatedCommandName()
        {
            var commandName = "";

            try
            {
                // The resource lookup name is "MacroCommand_" followed by the enum member name.
                var propertyName = "MacroCommand_" + Command.ToString();

                PropertyInfo pi = typeof( Renlarex.Shared.RealTimeData.Common.Properties.Resources ).GetProperty( propertyName, BindingFlags.Static | BindingFlags.NonPublic );
                // If no such resource property exists, pi is null and the resulting exception is
                // swallowed below.
                commandName = (string)pi.GetValue( null );
            }
            catch ( Exception )
            {
                // Do nothing
            }

            // When the translation is missing or empty, the result falls back to the plain enum
            // name.
            if ( string.IsNullOrEmpty( commandName ) )
                commandName = Command.ToString();

            return commandName;
        }

        #endregion Methods
    }
}
