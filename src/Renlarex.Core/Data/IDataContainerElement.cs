/*
 * Defines a node in a tree of data containers that is XML-serializable and change-tracked, is
 * either complex or a list, and may link to a parent. Beyond IChangeTracking's accept step and
 * changed state, it adds discarding changes and a tracking-mode flags value whose effective value
 * is obtained separately. It also raises an event when the changed state flips. Elements can be
 * created from a base element, cloned, and synchronized back into another element. A
 * caller-supplied predicate decides which element pairs are syncable.
 */
using System;
using System.ComponentModel;
using System.Xml.Serialization;
using JetBrains.Annotations;

namespace Renlarex.Core.Data
{
	public interface IDataContainerElement : IXmlSerializable, IChangeTracking
	{
		DataContainerElementType ElementType { get; }

		[CanBeNull]
		IDataContainerElement Parent { get; set; }

		ChangeTrackingModeFlags ChangeTrackingMode { get; set; }

		event EventHandler<EventArgs> IsChangedStateChanged;

        void CreateFrom([NotNull] IDataContainerElement baseElement);

    	bool IsCreatedFrom([CanBeNull] IDataContainerElement element);

		[Pure]
		bool IsSynchronizeBackPossible([CanBeNull] IDataContainerElement element);

        [Pure]
        bool IsSynchronizeBackRequired([NotNull] IDataContainerElement element, [NotNull] Func<IDataContainerElement, IDataContainerElement, bool> areSyncable);

        void SynchronizeBack(
            [NotNull] IDataContainerElement element,
            [NotNull] Func<IDataContainerElement, IDataContainerElement, bool> areSyncable);

        void SynchronizeBack(
            [NotNull] IDataContainerElement element,
            [NotNull] Func<IDataContainerElement, IDataContainerElement, bool> areSyncable,
            SynchronizeBackMode synchronizeMode);

        /// <summary>
        /// Unlike SynchronizeBack, these overloads accept a null element per their annotation and
        /// report the outcome as a bool.
        /// </summary>
        bool TrySynchronizeBack([CanBeNull] IDataContainerElement element, [NotNull] Func<IDataContainerElement, IDataContainerElement, bool> areSyncable);

        bool TrySynchronizeBack([CanBeNull] IDataContainerElement element, [NotNull] Func<IDataContainerElement, IDataContainerElement, bool> areSyncable, SynchronizeBackMode synchronizeMode);

        [NotNull]
        [Pure]
        IDataContainerElement Clone();

		ChangeTrackingModeFlags GetEffectiveChangeTrackingMode();

		void DiscardChanges();

		[CanBeNull]
		[Pure]
		string GenerateChangeTrackingDebugString();

		ChangeTrackingModeFlags GetEffectiveChangeTrackingMode(int maxDepthCountCounter);

		void AcceptChanges(int maxDepthCountCounter);

		void DiscardChanges(int maxDepthCountCounter);

		void InvalidateChangeTrackingModeCache();

		void ReevaluateIsChangedState();

		int GetHash();
	}
}
