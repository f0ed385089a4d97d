using System;

namespace JetBrains.Annotations
{
    /// <summary>
    /// Indicates the type of parameter usage that is implied by an assertion method.
    /// </summary>
    enum AssertionConditionType
    {
        /// <summary>
        /// Indicates that annotated parameter should be evaluated as true
        /// </summary>
        IS_TRUE = 0, // ReSharper disable once UnusedMember.Local

        /// <summary>
        /// Indicates that annotated parameter should be evaluated as false
        /// </summary>
        IS_FALSE, // ReSharper disable once UnusedMember.Local

        /// <summary>
        /// Indicates that annotated parameter should be evaluated as null value
        /// </summary>
        IS_NULL, // ReSharper disable once UnusedMember.Local

        /// <summary>
        /// Indicates that annotated parameter should be evaluated as not null value
        /// </summary>
        IS_NOT_NULL
    }

    /// <summary>
    /// Indicates how a method accesses the contents of a collection.
    /// </summary>
    [Flags]
    enum CollectionAccessType
    {
        /// <summary>
        /// The method does not use or modify the content of the collection.
        /// </summary>
        None = 0,

        /// <summary>
        /// The method only reads the content of the collection but does not modify it.
        /// </summary>
        Read = 1,

        /// <summary>
        /// The method can change the content of existing elements of the collection.
        /// </summary>
        ModifyExistingContent = 2,

        /// <summary>
        /// The method can add new elements to the collection.
        /// Also implies <see cref="ModifyExistingContent"/>.
        /// </summary>
        UpdatedContent = 4 | ModifyExistingContent
    }

    /// <summary>
    /// Specifies which entity should be used implicitly.
    /// </summary>
    [Flags]
    enum ImplicitUseTargetFlags
    {
        /// <summary>
        /// Default value of the flags. Actually equals to <see cref="ImplicitUseTargetFlags.Itself" />
        /// </summary>
        Default = Itself,

        /// <summary>
        /// Specifies that the class, struct, enum, method, constructor, property, field, event, indexer or delegate should
        /// be used implicitly.
        /// </summary>
        Itself = 1,

        /// <summary>
        /// Specifies that the method return value or type members should be used implicitly (for instance, all fields or
        /// methods of the type).
        /// </summary>
        Members = 2,

        /// <summary>
        /// Specifies that the entity itself and all its members should be used implicitly.
        /// </summary>
        WithMembers = Itself | Members
    }

    /// <summary>
    /// Specifies the details of an implicitly used entity.
    /// </summary>
    [Flags]
    enum ImplicitUseKindFlags
    {
        /// <summary>
        /// Combines <see cref="Access"/>, <see cref="Assign"/> and
        /// <see cref="InstantiatedWithFixedConstructorSignature"/>.
        /// </summary>
        Default = Access | Assign | InstantiatedWithFixedConstructorSignature,

        /// <summary>
        /// The entity is accessed implicitly.
        /// </summary>
        Access = 1,

        /// <summary>
        /// The entity is assigned implicitly.
        /// </summary>
        Assign = 2,

        /// <summary>
        /// The entity is instantiated using fixed constructor signature.
        /// </summary>
        InstantiatedWithFixedConstructorSignature = 4,

        /// <summary>
        /// The entity is instantiated without using constructor (usually used to describe dependency injection scenarios).
        /// </summary>
        InstantiatedNoFixedConstructorSignature = 8
    }
}
