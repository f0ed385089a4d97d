
namespace Renlarex.OfficeLine.Security {
	/// <summary>
	/// Abstract base for both <see cref="SecUser">SecUser</see> and
	/// <see cref="SecGroup">SecGroup</see> security objects.
	/// </summary>
	public abstract class SecPrincipal {
		#region Members
		private OLSecurity _securityRoot;
		#endregion


		/// <summary>
		/// Create an empty SecPrincipal object.
		/// </summary>
		protected SecPrincipal() {
		}


		#region Public Properties
		/// <summary>
		/// User account name.
		/// </summary>
		public string Name { get; set; }

		/// <summary>
		/// Returns the type of the user.
		/// </summary>
		public abstract UserType UserType { get; }


		/// <summary>
		/// Null until Create is called and again after Destroy.
		/// </summary>
		protected OLSecurity SecurityRoot => _securityRoot;
		#endregion


		#region Internal Methods
		/// <summary>
		/// Sets the internal SQL Security root. Must use this before calling any functions that manipulate
		/// data. This method is meant for internal use only.
		/// </summary>
		/// <param name="securityRoot">A reference to the SQL Security object.</param>
		protected internal virtual void Create(OLSecurity securityRoot) {
			// Virtual so derived principals can load extra state when bound; overrides should call
			// the base to keep the root set.
			_securityRoot = securityRoot;
		}

		/// <summary>
		/// Removes the security root object reference. This method is meant for internal use only.
		/// </summary>
		protected internal virtual void Destroy() {
			_securityRoot = null;
		}
		#endregion
	}
}
